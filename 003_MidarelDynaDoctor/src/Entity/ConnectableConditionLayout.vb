' Pairs one ConnectableConditions value with a layout string, and XmlSerializer writes both as XML
' attributes. The public Clone gives a typed copy by casting what the private ICloneable.Clone
' returns, and that method builds a new instance from Key and Layout.
Imports System.Xml.Serialization

Namespace Entity
    Public Class ConnectableConditionLayout
        Implements ICloneable

        Private _Key As ConnectableConditions
        <XmlAttribute> _
        Public Property Key() As ConnectableConditions
            Get
                Return _Key
            End Get
            Set(ByVal value As ConnectableConditions)
                _Key = value
            End Set
        End Property

        Private _Layout As String
        <XmlAttribute> _
        Public Property Layout() As String
            Get
                Return _Layout
            End Get
            Set(ByVal value As String)
                _Layout = value
            End Set
        End Property

        ''' <summary>
        ''' Key starts as None, so an instance read from XML without a Key attribute keeps None,
        ''' while Layout starts as Nothing.
        ''' </summary>
        Public Sub New()
            Me.Key = ConnectableConditions.None
        End Sub

        Public Function Clone() As ConnectableConditionLayout
            Return DirectCast(Me.CloneableClone, ConnectableConditionLayout)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            Return New ConnectableConditionLayout With {.Key = Me.Key, .Layout = Me.Layout}
        End Function

    End Class
End Namespace
