Imports System.ComponentModel
Imports System.Drawing
Imports System.Globalization
Imports System.Xml.Serialization

Namespace Entity
    ''' <summary>
    ''' 表示項目（計測値一つ分の定義）を表します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class IndicationItem
        Implements ICloneable

        ''' <summary>
        ''' Every string starts empty rather than Nothing, and the numbers, enums and Point keep
        ''' zero defaults.
        ''' </summary>
        Public Sub New()
            Me.Name = String.Empty
            Me.Title = String.Empty
            Me.Key = String.Empty
            Me.Address = String.Empty
            Me.Type = String.Empty
            Me.SubParameter = String.Empty
            ' "{0}" passes the value through String.Format unchanged until a file supplies another
            ' format.
            Me.Format = "{0}"
            Me.Animation = String.Empty
            Me.Color = String.Empty
            Me.FontColor = String.Empty
            Me.Row = String.Empty
            Me.Column = String.Empty
            ' An empty Links list makes IsMatch treat a new item as belonging to every equipment.
            Me.Links = New List(Of String)
            ' Created here so that Clone can always call its Clone without a Nothing check, unless
            ' a caller later sets it to Nothing.
            Me.SeriesAppearance = New SeriesAppearanceEntity()
        End Sub

#Region " Properties "
        ''' <summary>項目名</summary>
        Public Property Name As String
        ''' <summary>見出し</summary>
        Public Property Title As String
        ''' <summary>描画オブジェクトのキー</summary>
        Public Property Key As String
        ''' <summary>表示順（1 から）</summary>
        Public Property Order As Integer
        ''' <summary>項目番号</summary>
        Public Property No As Integer
        ''' <summary>適用グループ</summary>
        Public Property Group As IndicationGroup
        ''' <summary>データのアドレス</summary>
        Public Property Address As String
        ''' <summary>解析の種類</summary>
        Public Property Type As String
        ''' <summary>解析の補助パラメータ</summary>
        Public Property SubParameter As String
        ''' <summary>表示書式（String.Format の書式）</summary>
        Public Property Format As String
        ''' <summary>アニメーションの識別子</summary>
        Public Property Animation As String
        ''' <summary>描画色（HTML 表記）</summary>
        Public Property Color As String
        ''' <summary>文字色（HTML 表記）</summary>
        Public Property FontColor As String
        ''' <summary>文字サイズ（0 以下はキャンバスの既定）</summary>
        Public Property FontSize As Single
        ''' <summary>文字の配置</summary>
        Public Property TextAlign As System.Windows.Forms.HorizontalAlignment
        ''' <summary>見出しの配置</summary>
        Public Property HeaderAlign As GrapeCity.Win.ElTabelleSheet.AlignHorizontal
        ''' <summary>線図上の描画位置</summary>
        Public Property Point As Point
        ''' <summary>シート上の行</summary>
        Public Property Row As String
        ''' <summary>シート上の列</summary>
        Public Property Column As String
        ''' <summary>関連付けのタグ</summary>
        <XmlArrayItem("Link")>
        Public Property Links As List(Of String)
        ''' <summary>グラフの属性</summary>
        Public Property GraphAttribute As GraphAttribute
        ''' <summary>系列の外観</summary>
        Public Property SeriesAppearance As SeriesAppearanceEntity
        ''' <summary>表示区分</summary>
        <DefaultValue(VisibleType.Normal)>
        Public Property VisibleType As VisibleType

        ''' <summary>行番号（Row を数値にしたもの、空の場合は -1）</summary>
        <XmlIgnore()>
        Public ReadOnly Property RowIndex As Integer
            Get
                ' "12" gives 12 and "" or "A" gives -1; NumberStyles.Integer also accepts " 3 "
                ' and "-5", so a negative Row yields a negative index other than -1.
                Return ToIndex(Me.Row)
            End Get
        End Property

        ''' <summary>列番号（Column を数値にしたもの、空の場合は -1）</summary>
        <XmlIgnore()>
        Public ReadOnly Property ColumnIndex As Integer
            Get
                Return ToIndex(Me.Column)
            End Get
        End Property

        ''' <summary>
        ''' Normal items are always shown and AllwaysHidden items never; User items only outside
        ''' the hidden mode and Engineer items only in it.
        ''' </summary>
        Public ReadOnly Property Visible(hiddenMode As Boolean) As Boolean
            Get
                ' Any VisibleType value not listed, including numbers outside the enum, falls to
                ' Case Else and is hidden.
                Select Case Me.VisibleType
                    Case VisibleType.Normal
                        Return True
                    Case VisibleType.User
                        Return Not hiddenMode
                    Case VisibleType.Engineer
                        Return hiddenMode
                    Case Else
                        Return False
                End Select
            End Get
        End Property

        Public ReadOnly Property Hidden(hiddenMode As Boolean) As Boolean
            Get
                ' Always the exact opposite of Visible for the same mode.
                Return Not Me.Visible(hiddenMode)
            End Get
        End Property
#End Region

#Region " Update Item "
        ''' <summary>保留中の更新の種類</summary>
        <XmlIgnore()>
        Public ReadOnly Property UpdateItems As UpdateItemType
            Get
                Return _updateItems
            End Get
        End Property
        ''' <summary>
        ''' Pending update flags; marked XmlIgnore through its property, so it is never written to
        ''' the file and always starts at None after loading.
        ''' </summary>
        Private _updateItems As UpdateItemType

        ''' <summary>保留中の表示文字列</summary>
        <XmlIgnore()>
        Public ReadOnly Property UpdateValue As String
            Get
                Return _updateValue
            End Get
        End Property
        ''' <summary>
        ''' Starts empty so UpdateValue never returns Nothing before the first Value update.
        ''' </summary>
        Private _updateValue As String = String.Empty

        <XmlIgnore()>
        Public ReadOnly Property IsUpdateItem As Boolean
            Get
                ' True as soon as any flag is pending, whether or not a value was given.
                Return _updateItems <> UpdateItemType.None
            End Get
        End Property

        ''' <summary>
        ''' Adds type to the pending updates; the value is kept only for a Value update.
        ''' </summary>
        Public Sub SetUpdateItem(type As UpdateItemType, value As String)
            ' Flags add up until ClearUpdateItem, so two calls with different types leave both
            ' pending; a later call without Value keeps the earlier value.
            _updateItems = _updateItems Or type
            If type.HasFlag(UpdateItemType.Value) Then _updateValue = value
        End Sub

        Public Sub ClearUpdateItem()
            ' Resets flags and value together, so IsUpdateItem becomes False and UpdateValue
            ' empty.
            _updateItems = UpdateItemType.None
            _updateValue = String.Empty
        End Sub
#End Region

        Public Function HasGraphAttribute(attribute As GraphAttribute) As Boolean
            ' Every bit of attribute must be set: asking for two flags needs both, and an
            ' attribute of 0 always gives True.
            Return (Me.GraphAttribute And attribute) = attribute
        End Function

        ''' <summary>
        ''' An item without links belongs to every equipment; otherwise one of its links must be
        ''' among the tags.
        ''' </summary>
        Public Function IsMatch(tags As IEnumerable(Of String)) As Boolean
            ' No links means the item belongs to every equipment, even when tags is Nothing.
            If Me.Links.Count = 0 Then Return True
            ' Links {"A","B"} with tags {"B"} gives True; List.Contains compares case-sensitively,
            ' so "b" would not match, and Nothing tags give False.
            Return tags IsNot Nothing AndAlso tags.Any(Function(tag) Me.Links.Contains(tag))
        End Function

        Private Shared Function ToIndex(value As String) As Integer
            Dim result As Integer
            ' The invariant culture keeps the parsing the same on every machine, whatever the
            ' user's regional settings.
            If Integer.TryParse(value, NumberStyles.Integer, CultureInfo.InvariantCulture, result) Then Return result
            Return -1
        End Function

        Public Function Clone() As IndicationItem
            Return DirectCast(Me.CloneableClone, IndicationItem)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            ' The flat copy also carries the pending update flags and value, so a clone starts
            ' with the same pending updates as this item.
            Dim ret As IndicationItem = DirectCast(Me.MemberwiseClone, IndicationItem)
            ' A new list keeps Links from being shared, so adding a link to the copy leaves the
            ' original unchanged.
            ret.Links = New List(Of String)(Me.Links)
            ' SeriesAppearance is copied through its own Clone; a Nothing SeriesAppearance would
            ' throw NullReferenceException here.
            ret.SeriesAppearance = Me.SeriesAppearance.Clone
            Return ret
        End Function

    End Class
End Namespace
