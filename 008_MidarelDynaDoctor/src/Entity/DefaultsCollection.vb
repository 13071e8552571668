' Stores per-system-type default entities, and GetDefault returns the first one whose SystemType
' equals the argument, or Nothing.
Imports System.Xml.Serialization
Imports VALRIVIA.Framework
Imports VALRIVIA.Framework.Collections
Namespace Entity

''' <summary>
''' 初期値コレクションクラス
''' </summary>
<XmlInclude(GetType(DefaultsEntity))>
Public Class DefaultsCollection
    Inherits GenericCollection(Of DefaultsEntity)

    ''' <summary>
    ''' 指定された系統タイプに対する初期値エンティティを取得します。
    ''' </summary>
    ''' <param name="systemType">系統タイプ</param>
    ''' <returns>初期値</returns>
    ''' <remarks>対象が見つからない場合は[Nothing]が返されます。</remarks>
    Public Function GetDefault(systemType As Integer) As DefaultsEntity
        ' When several entries share a SystemType, the one that comes first in enumeration order
        ' wins.
        Return Me.FirstOrDefault(Function(d) (d.SystemType = systemType))
    End Function

End Class
End Namespace
