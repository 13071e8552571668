' Describes, in serializable form, one outdoor or indoor unit and the items to transfer to it.
' Each item carries a key, a three-state manual-use flag and a list of values. Type is excluded
' from XML, so code must set it after deserialization. The Items and Values lists are created with
' each object and exposed read-only, so the serializer fills them in place.
Imports VALRIVIA.Framework.Common
Imports VALRIVIA.Framework.Entity
Imports System.Xml.Serialization
Namespace Entity

    ''' <summary>
    ''' データ転送の室外機／室内機の情報を表すクラスです。
    ''' </summary>
    Public Class TransferUnit

        ''' <summary>
        ''' データ転送の項目の一覧を格納するフィールドを表します。
        ''' </summary>
        Private _items As List(Of TransferUnitItem) = New List(Of TransferUnitItem)

        ''' <summary>
        ''' データ転送の室外機／室内機の情報を初期化します。
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' データ転送の室外機／室内機の情報を初期化します。
        ''' </summary>
        ''' <param name="items">データ転送の項目の一覧。</param>
        Public Sub New(items As IEnumerable(Of TransferUnitItem))
            Me.New()
            ' Appends to the list created by Me.New(), so the Items reference never changes.
            _items.AddRange(items)
        End Sub

        ''' <summary>
        ''' 室外機／室内機のＮｏを示す値を取得または設定します。
        ''' </summary>
        Public Property No() As Integer

        ''' <summary>
        ''' 室外機／室内機の種別を示す値を取得または設定します。
        ''' </summary>
        <XmlIgnore()>
        Public Property Type() As TransferUnitType

        ''' <summary>
        ''' データ転送の項目の一覧を取得します。
        ''' </summary>
        <XmlArrayItem(GetType(TransferUnitItem), ElementName:="Item")>
        Public ReadOnly Property Items As List(Of TransferUnitItem)
            Get
                Return _items
            End Get
        End Property

        Public ReadOnly Property IsAll As Boolean
            Get
                ' True only for indoor unit number 0; for example, an outdoor unit with No 0 gives
                ' False.
                Return No = 0 AndAlso Type = TransferUnitType.Indoor
            End Get
        End Property

    End Class

    ''' <summary>
    ''' データ転送の項目の情報を表すクラスです。
    ''' </summary>
    Public Class TransferUnitItem
        ''' <summary>
        ''' Positions line up with the item's non-checkbox editors. Nothing marks an unset slot, and
        ''' TransferHistoryCreator reads the first non-Nothing one.
        ''' </summary>
        Private _values As List(Of Object) = New List(Of Object)

        ''' <summary>
        ''' データ転送の項目の情報を初期化します。
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' データ転送の項目の種類を示すキーの値を取得または設定します。
        ''' </summary>
        Public Property Key() As String

        ''' <summary>
        ''' TransferHistoryCreator records only items whose state here reports checked.
        ''' </summary>
        Public Property UseManual() As ThreeCheckedState

        <XmlArrayItem(GetType(Object))>
        Public ReadOnly Property Values As List(Of Object)
            Get
                Return _values
            End Get
        End Property

    End Class

End Namespace
