' Adds a group number, serialized as the XML attribute No, to the defaults inherited from
' DefaultsEntity.
Namespace Entity

	''' <summary>
	''' 機種グループのデフォルト値
	''' </summary>
	Public Class GroupDefaults
		Inherits DefaultsEntity

#Region " プライベート変数宣言 "

		Private _GroupNo As Integer

#End Region

#Region " パブリックプロパティ "

    ''' <summary>
    ''' 機種グループNo
    ''' </summary>
    <Xml.Serialization.XmlAttribute("No")>
    Public Property GroupNo() As Integer
      Get
        Return Me._GroupNo
      End Get
      Set(ByVal value As Integer)
        Me._GroupNo = value
      End Set
    End Property

#End Region

#Region " コンストラクタ "

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()

			' The base constructor runs first, and only then is GroupNo set to 0.
			MyBase.New()

			Me.GroupNo = 0

		End Sub

#End Region

	End Class

End Namespace
