' Holds TableEntity objects keyed by string, in a dictionary that the constructor creates.
Namespace Entity
    ''' <summary>
    ''' テーブルコレクション
    ''' </summary>
    Public Class TableCollection
        ''' <summary>
        ''' テーブル情報
        ''' </summary>
        Private _items As Dictionary(Of String, TableEntity)
        ''' <summary>
        ''' Returns the live dictionary, so callers add and remove entries through it directly.
        ''' </summary>
        Public ReadOnly Property Items As Dictionary(Of String, TableEntity)
            Get
                Return _items
            End Get
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Sub New()
            _items = New Dictionary(Of String, TableEntity)()
        End Sub

    End Class
End Namespace
