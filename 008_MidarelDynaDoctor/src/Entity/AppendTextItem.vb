' Pairs a key with a text for XML serialization, both stored as attributes; the text is written
' under the attribute name Text rather than AppendText. Neither setter checks its value.
Namespace Entity


  ''' <summary>
  ''' 追加テキスト情報
  ''' </summary>
  Public Class AppendTextItem

#Region " プライベート変数宣言 "

    Private _Key As String

    Private _AppendText As String

#End Region

#Region " パブリックプロパティ "

    ''' <summary>
    ''' 対象処理番号
    ''' </summary>
    <Xml.Serialization.XmlAttribute>
    Public Property Key() As String
      Get
        Return Me._Key
      End Get
      Set(ByVal value As String)
        Me._Key = value
      End Set
    End Property

    ''' <summary>
    ''' 追加テキスト
    ''' </summary>
    <Xml.Serialization.XmlAttribute("Text")>
    Public Property AppendText() As String
      Get
        Return Me._AppendText
      End Get
      Set(ByVal value As String)
        Me._AppendText = value
      End Set
    End Property

#End Region

  End Class

End Namespace
