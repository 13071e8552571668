''' <summary>
''' Typed list of OptionEntity whose constructors pass straight to List(Of OptionEntity): empty,
''' with an initial capacity, or copying a sequence.
''' </summary>
Public Class OptionCollection
    Inherits List(Of OptionEntity)

#Region "Constructors"

    Public Sub New()
        MyBase.new
    End Sub

    Public Sub New(ByVal capacity As Integer)
        MyBase.New(capacity)
    End Sub

    Public Sub New(ByVal collection As IEnumerable(Of OptionEntity))
        MyBase.New(collection)
    End Sub

#End Region

End Class
