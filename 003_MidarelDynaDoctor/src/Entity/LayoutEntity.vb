Imports System.Xml.Serialization

Namespace Entity
    ''' <summary>
    ''' 線図の配置定義を表します。並び順はキーのみで決まります。
    ''' </summary>
    Public Class LayoutEntity
        Implements IComparable
        Implements IComparable(Of LayoutEntity)

        ''' <summary>
        ''' Created once per layout and never replaced; Designs and Images return these same
        ''' objects.
        ''' </summary>
        Private ReadOnly _designs As New DesignCollection
        Private ReadOnly _images As New ImageCollection

        Public Sub New()
            ' A layout made without a key gets an empty key, not Nothing.
            Me.New(String.Empty)
        End Sub

        Public Sub New(key As String)
            Me.Key = key
        End Sub

        Public Property Key As String

        <XmlArrayItem(GetType(DesignEntity))>
        Public ReadOnly Property Designs As DesignCollection
            Get
                Return _designs
            End Get
        End Property

        <XmlArrayItem(GetType(ImageEntity))>
        Public ReadOnly Property Images As ImageCollection
            Get
                Return _images
            End Get
        End Property

        Public Overloads Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            ' Any other type throws InvalidCastException; Nothing reaches the typed overload and
            ' throws ArgumentNullException.
            Return Me.CompareTo(DirectCast(obj, LayoutEntity))
        End Function

        Public Overloads Function CompareTo(other As LayoutEntity) As Integer Implements IComparable(Of LayoutEntity).CompareTo
            If other Is Nothing Then Throw New ArgumentNullException("other")
            ' Ordinal key comparison only, so two layouts with key "A" compare as 0 whatever their
            ' designs and images hold.
            Return String.CompareOrdinal(Me.Key, other.Key)
        End Function
    End Class
End Namespace
