' Builds the ordered list of identifiers for one printed report from the print data, the number of
' indoor pages and the test mode. The list order is fixed: a front cover, the outdoor data, the
' indoor pages, an optional cycle image, and then the photo pages. Each identifier is one of the
' private constants below.
Imports Midarel.Common.Util
Imports Midarel.Components

Namespace Manager.Report
    Public Class IdentifierFactory

        Private Const FrontCoverA = "FrontCoverA"
        Private Const FrontCoverB = "FrontCoverB"
        Private Const OutdoorData = "OutdoorData"
        Private Const IndoorCoolingA = "IndoorCoolingA"
        Private Const IndoorHeatingA = "IndoorHeatingA"
        Private Const IndoorCoolingB1 = "IndoorCoolingB1"
        Private Const IndoorCoolingB2 = "IndoorCoolingB2"
        Private Const IndoorCoolingB1Extension = "IndoorCoolingB1Ex"
        Private Const IndoorCoolingB2Extension = "IndoorCoolingB2Ex"
        Private Const IndoorHeatingB1 = "IndoorHeatingB1"
        Private Const IndoorHeatingB2 = "IndoorHeatingB2"
        Private Const IndoorHeatingB1Extension = "IndoorHeatingB1Ex"
        Private Const IndoorHeatingB2Extension = "IndoorHeatingB2Ex"
        Private Const CycleImage = "CycleImage"
        Private Const Image1 = "Image1"
        Private Const Image2 = "Image2"

        ''' <summary>
        ''' Any testModel other than Cooling selects the heating variant. indoorPage 4 adds B1,
        ''' B1Ex, B2 and B2Ex in that order, 2 adds B1 and B2, and any other value adds the single A
        ''' page.
        ''' </summary>
        Public Function Create(data As PrintData, indoorPage As Integer, testModel As Midarel.DynaDoctor.TestModelType) As IEnumerable(Of String)
            Dim result = New List(Of String)
            ' A non-empty project proposal selects cover A; an empty or null proposal selects
            ' cover B.
            result.Add(If(Not String.IsNullOrEmpty(data.Report.Project.Proposal), FrontCoverA, FrontCoverB))
            result.Add(OutdoorData)
            If indoorPage = 4 Then
                result.Add(If(testModel = TestModelType.Cooling, IndoorCoolingB1, IndoorHeatingB1))
                result.Add(If(testModel = TestModelType.Cooling, IndoorCoolingB1Extension, IndoorHeatingB1Extension))
                result.Add(If(testModel = TestModelType.Cooling, IndoorCoolingB2, IndoorHeatingB2))
                result.Add(If(testModel = TestModelType.Cooling, IndoorCoolingB2Extension, IndoorHeatingB2Extension))
            ElseIf indoorPage = 2 Then
                result.Add(If(testModel = TestModelType.Cooling, IndoorCoolingB1, IndoorHeatingB1))
                result.Add(If(testModel = TestModelType.Cooling, IndoorCoolingB2, IndoorHeatingB2))
            Else
                result.Add(If(testModel = TestModelType.Cooling, IndoorCoolingA, IndoorHeatingA))
            End If
            ' Image slots 5 and 6 together share one cycle-image page.
            If data.ExistsImage(5) OrElse data.ExistsImage(6) Then
                result.Add(CycleImage)
            End If

            ' Counts how many of image slots 0 to 3 are present, giving a value from 0 to 4.
            Dim imageNo As Integer = 0 +
                    If(data.ExistsImage(0), 1, 0) +
                    If(data.ExistsImage(1), 1, 0) +
                    If(data.ExistsImage(2), 1, 0) +
                    If(data.ExistsImage(3), 1, 0)

            ' Image2 is added before Image1. With slots 0, 2 and 3 present, imageNo is 3 and both
            ' pages are added. With one or two images, only Image1 is added, and with none,
            ' neither is.
            If imageNo > 2 Then result.Add(Image2)
            If imageNo > 0 Then result.Add(Image1)

            Return result
        End Function
    End Class
End Namespace
