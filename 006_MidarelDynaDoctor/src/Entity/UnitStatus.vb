' Gives a display name for a unit: the equipment's short name, followed by a space and the series
' type when one is set.
Imports Midarel.DynaDoctor.Entity

Namespace Entity

    Public Class UnitStatus
        Public Sub New(equipment As AbstractEquipment)
            SeriesType = ""
            _equipment = equipment
        End Sub

        Public Property SeriesType As String
        Private ReadOnly _equipment As AbstractEquipment
        Public ReadOnly Property FullName As String
            Get
                If String.IsNullOrEmpty(SeriesType) Then
                    Return _equipment.GetShortName()
                Else
                    ' For example short name "200L" and series "S" give "200L S".
                    Return String.Format("{0} {1}", _equipment.GetShortName(), SeriesType)
                End If
            End Get
        End Property
    End Class
End Namespace
