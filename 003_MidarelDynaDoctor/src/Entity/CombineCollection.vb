' Plain typed collection of combine entities, with a parameterless constructor and no members of
' its own.
Imports VALRIVIA.Framework.Collections
Imports System.Xml.Serialization

Namespace Entity
	''' <summary>
	''' （不）并强连处理结果的集合
	''' </summary>
    Public Class CombineCollection
        Inherits GenericCollection(Of CombineEntity)

        Public Sub New()
            MyBase.New()
        End Sub

    End Class
End Namespace
