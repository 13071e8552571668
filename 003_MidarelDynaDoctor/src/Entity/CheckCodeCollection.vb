Imports System.Xml.Serialization
Imports VALRIVIA.Framework.Collections
Namespace Entity
    ''' <summary>
    ''' チェックコードコレクション
    ''' </summary>
    ''' <remarks></remarks>
    <XmlInclude(GetType(CheckCodeEntity))>
    Public Class CheckCodeCollection
        Inherits GenericCollection(Of CheckCodeEntity)

    End Class
End Namespace
