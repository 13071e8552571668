' Generic List of IpduColumn items that exposes the empty, capacity and copy constructors of List;
' a negative capacity or a Nothing source makes the base constructor throw.
Imports VALRIVIA.Framework.Collections
Imports System.Xml.Serialization

Namespace Entity
    Public Class IpduColumnCollection
        Inherits System.Collections.Generic.List(Of IpduColumn)
        ''' <summary>
        ''' 初始化
        ''' </summary>
        Public Sub New()
            MyBase.new()
        End Sub
        Public Sub New(capacity As Integer)
            MyBase.new(capacity)
        End Sub
        Public Sub New(collection As System.Collections.Generic.IEnumerable(Of IpduColumn))
            MyBase.new(collection)
        End Sub
    End Class
End Namespace
