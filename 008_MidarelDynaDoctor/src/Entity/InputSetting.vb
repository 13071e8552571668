Imports VALRIVIA.Framework.Entity
Imports System.Xml.Serialization
Imports VALRIVIA.Framework.Common
Imports VALRIVIA.Framework.Globalization

Namespace Entity

    ''' <summary>
    ''' トリガーアクションの実行種別を表す列挙体です。
    ''' </summary>
    Public Enum TriggerActionType
        ''' <summary>
        ''' トリガー対象として指定された項目の値を変更する場合に使用します。 
        ''' トリガーの未指定時の場合でも閾値の判定に使用します。
        ''' </summary>
        ChangeItem
        ''' <summary>
        ''' フレームの処理を実行する場合に使用します。
        ''' </summary>
        InvokeFrameExecuter
        ''' <summary>
        ''' 項目の使用可否を変更する場合に使用します。
        ''' </summary>
        ChangeEnabled
        ''' <summary>
        ''' 項目のチェック状態を変更する場合に使用します。
        ''' </summary>
        ChangeChecked
    End Enum

    ''' <summary>
    ''' トリガーアクションを表すクラスです。
    ''' </summary>
    Public Class TriggerAction

        ''' <summary>
        ''' For a ChangeItem action, only the first parameter is read. It is the key of an entry in
        ''' the input setting's Others list.
        ''' </summary>
        Private _parameters As List(Of String) = New List(Of String)

        ''' <summary>
        ''' トリガーアクションを初期化します。
        ''' </summary>
        Public Sub New()
            ' Parameterless constructor, needed for XML deserialization.
            MyBase.New()
        End Sub

        ''' <summary>
        ''' 操作対象または処理対象を示すキー名を取得または設定します。
        ''' </summary>
        ''' <value>操作対象または処理対象を示すキー名。</value>
        ''' <returns>操作対象または処理対象を示すキー名。</returns>
        Public Property Target() As String
        ''' <summary>
        ''' トリガーアクションの種別を示す値を取得または設定します。
        ''' </summary>
        ''' <value>トリガーアクションの種別を示す値。</value>
        ''' <returns>トリガーアクションの種別を示す値。</returns>
        Public Property Type() As TriggerActionType

        ''' <summary>
        ''' パラメータの一覧を取得します。
        ''' </summary>
        ''' <value>パラメータの一覧。</value>
        ''' <returns>パラメータの一覧。</returns>
        <XmlArrayItem(GetType(String))>
        Public ReadOnly Property Parameters As List(Of String)
            Get
                ' Get-only list that XmlSerializer fills in place, so the instance is never
                ' replaced.
                Return _parameters
            End Get
        End Property

    End Class

End Namespace
