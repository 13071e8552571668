' Keeps indoor refrigerant entries and looks one up by refrigerant kind together with volume unit.
Imports Midarel.DynaDoctor.Common.Util
Imports VALRIVIA.Framework.Collections


Namespace Entity
Public Class IndoorRefrigerantCollection
    Inherits GenericCollection(Of IndoorRefrigerantEntity)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(capacity As Integer)
        MyBase.New(capacity)
    End Sub

    Public Sub New(collection As IEnumerable(Of IndoorRefrigerantEntity))
        MyBase.New(collection)
    End Sub


    ''' <summary>
    ''' Scans in insertion order and returns the first entry whose kind and unit both match, so any
    ''' later duplicates are never reached; returns Nothing when nothing matches.
    ''' </summary>
    Public Function GetEntity(ByVal kind As Integer, ByVal volumeUnit As ConvertUtils.GravityUnits) As IndoorRefrigerantEntity
        For Each entity As IndoorRefrigerantEntity In Me
            If entity.Kind = kind AndAlso entity.VolumeUnit = volumeUnit Then
                Return entity
            End If
        Next
        Return Nothing
    End Function
End Class
End Namespace
