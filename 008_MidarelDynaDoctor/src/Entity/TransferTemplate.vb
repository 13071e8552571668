Imports VALRIVIA.Framework.Common
Imports VALRIVIA.Framework.Entity
Imports VALRIVIA.Framework.Globalization
Imports System.Xml.Serialization

Namespace Entity


    ''' <summary>
    ''' データ転送のフレームの種別を表す列挙体です。
    ''' </summary>
    Public Enum TransferFrameType
        ''' <summary>
        ''' ターゲット別のフレームを表します。
        ''' </summary>
        Target
        ''' <summary>
        ''' アドレスごとのフレームを表します。
        ''' </summary>
        Address
        ''' <summary>
        ''' SWRT 形式のフレームを表します。
        ''' </summary>
        Swrt
        ''' <summary>
        ''' 個別のフレームを表します。
        ''' </summary>
        Individual
        ''' <summary>
        ''' クリアのフレームを表します。
        ''' </summary>
        Clear
    End Enum

    ''' <summary>
    ''' フレームの対象のユニットの種別を表す列挙体です。
    ''' </summary>
    <Flags()> Public Enum TransferTargetTypes
        ''' <summary>
        ''' 室外機を表します。
        ''' </summary>
        Outdoor = 1
        ''' <summary>
        ''' 室内機を表します。
        ''' </summary>
        Indoor = 2
        ''' <summary>
        ''' Combines both flags (value 3) so a template can cover outdoor and indoor units at once.
        ''' </summary>
        All = Outdoor Or Indoor
    End Enum

    ''' <summary>
    ''' データ転送のテンプレートのクラスです
    ''' </summary>
    Public Class TransferTemplate

        ''' <summary>
        ''' 項目の一覧を格納するフィールドを表します。
        ''' </summary>
        Private _items As List(Of TransferTemplateItem) = New List(Of TransferTemplateItem)
        '''<summary>
        ''' Address プロパティ が示す値を取得または設定します
        '''</summary>
        Public Property Address() As String
        '''<summary>
        ''' Frame プロパティ が示す値を取得または設定します
        '''</summary>
        Public Property Frame() As TransferFrameType
        '''<summary>
        ''' Target プロパティ が示す値を取得または設定します
        '''</summary>
        Public Property Target() As TransferTargetTypes
        ''' <summary>
        ''' Items プロパティ が示す値を取得または設定します。
        ''' </summary>
        <XmlArrayItem(GetType(TransferTemplateItem), ElementName:="Item")>
        Public ReadOnly Property Items As List(Of TransferTemplateItem)
            Get
                ' Get-only on purpose: XmlSerializer fills the existing list by calling Add on it.
                ' The list is never replaced, so callers share one instance.
                Return _items
            End Get
        End Property
    End Class
    ''' <summary>
    ''' データ転送のテンプレートのクラスです
    ''' </summary>
    Public Class TransferTemplateCollection
        Inherits List(Of TransferTemplate)

        ''' <summary>
        ''' Parameterless constructor, needed for XML deserialization of the list.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Pre-sizes the list when the number of templates is known.
        ''' </summary>
        Public Sub New(capacity As Integer)
            MyBase.New(capacity)
        End Sub

        ''' <summary>
        ''' Copies the given templates. Passing Nothing throws ArgumentNullException from List.
        ''' </summary>
        Public Sub New(collection As IEnumerable(Of TransferTemplate))
            MyBase.New(collection)
        End Sub
    End Class

    ''' <summary>
    ''' データ転送のテンプレートの項目を表すクラスです。
    ''' </summary>
    Public Class TransferTemplateItem

        ''' <summary>
        ''' キーの一覧を格納するフィールドを表します。
        ''' </summary>
        Private _keys As List(Of String) = New List(Of String)
        ''' <summary>
        ''' パラメータの一覧を格納するフィールドを表します。
        ''' </summary>
        Private _parameters As List(Of String) = New List(Of String)

        '''<summary>
        ''' FirstUnitNo プロパティ が示す値を取得または設定します
        '''</summary>
        Public Property FirstUnitNo() As Integer
        '''<summary>
        ''' LastUnitNo プロパティ が示す値を取得または設定します
        '''</summary>
        Public Property LastUnitNo() As Integer
        '''<summary>
        ''' Kind プロパティ が示す値を取得または設定します
        '''</summary>
        Public Property Kind() As String
        '''<summary>
        ''' Name プロパティ が示す値を取得または設定します
        '''</summary>
        Public Property Name() As String
        '''<summary>
        ''' Type プロパティ が示す値を取得または設定します
        '''</summary>
        Public Property Type() As String

        ''' <summary>
        ''' キーの一覧を取得します。
        ''' </summary>
        <XmlArrayItem("Key", GetType(String))>
        Public ReadOnly Property Keys As List(Of String)
            Get
                ' Get-only list that XmlSerializer fills in place. Each element is written as a
                ' "Key" element.
                Return _keys
            End Get
        End Property

        ''' <summary>
        ''' パラメータの一覧を取得します。
        ''' </summary>
        <XmlArrayItem("Parameter", GetType(String))>
        Public ReadOnly Property Parameters As List(Of String)
            Get
                ' Get-only list that XmlSerializer fills in place. Each element is written as a
                ' "Parameter" element.
                Return _parameters
            End Get
        End Property
    End Class
End Namespace
