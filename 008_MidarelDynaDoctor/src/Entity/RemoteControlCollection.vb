Imports VALRIVIA.Framework
Imports VALRIVIA.Framework.Collections
Namespace Entity
''' <summary>
''' リモコン設定コレクションクラス
''' </summary>
Public Class RemoteControlCollection
    Inherits GenericCollection(Of RemoteControlEntity)

End Class
End Namespace
