' Plain typed collection of data row entities, created empty, with no members of its own.
Imports VALRIVIA.Framework.Collections
Imports System.Xml.Serialization

Namespace Entity
    Public Class DataRowCollection
        Inherits GenericCollection(Of DataRowEntity)
        ''' <summary>
        ''' 初始化
        ''' </summary>
        Public Sub New()
            MyBase.new()
        End Sub
    End Class
End Namespace
