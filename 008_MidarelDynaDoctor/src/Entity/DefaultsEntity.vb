' Two XML-serializable entities are defined here. DefaultsEntity holds the default configuration
' for one system type: mode names, type-code lists, refrigerant, coefficient, pipe and spec
' collections, equations, and arrays of model groups, per-group defaults and append texts. Callers
' use GetGroupDefaults to find a group's entry by number, GetGroupOrDefault to let a predicate
' choose between that entry and the whole defaults object, and GetAppendText to find an append
' item by key. OutdoorStatusEntity holds one unit's runtime status and exposes part of it through
' IStatus as string-keyed get and set, with Clear resetting it.
Imports System.Xml.Serialization

Namespace Entity

''' <summary>
''' 默认数据集
''' </summary>
Public Class DefaultsEntity
    Inherits VALRIVIA.Framework.AbstractEntity

#Region "Fields"

    ''' <summary>
    ''' Every collection field is created with the instance, so the read-only properties always
    ''' return an object. XmlSerializer fills collections behind get-only properties by adding items
    ''' to the existing instance rather than assigning a new one.
    ''' </summary>
    Private _freshAirTypeCode As New List(Of Integer)
    Private _exchangeTypeCode As New List(Of Integer)
    Private _hotwaterTypeCode As New List(Of Integer)
    Private _shipped As New RefrigerantCollection
    Private _compensation As New RefrigerantCollection
    Private _shortage As New RefrigerantCollection
    Private _additional As New RefrigerantCollection
    Private _coolCoefficient As New CoefficientCollection
    Private _heatCoefficient As New CoefficientCollection
    Private _liquidPipe As New PipeCollection
    Private _outdoorSpec As New SpecCollection
    Private _indoorRefrigerant As New IndoorRefrigerantCollection
    Private _indoorRefrigerantCorrective As New IndoorRefrigerantCollection
    Private _calculateFormulaTexts As New List(Of CalculateFormulaTextEntity)

#End Region

#Region "Properties"

    ''' <summary>
    ''' Stays 0 unless the one-argument constructor or deserialization sets it.
    ''' </summary>
    Public Property SystemType As Integer = 0
    Public Property CoolModeName As String = String.Empty
    Public Property HeatModeName As String = String.Empty
    Public Property FanModeName As String = String.Empty

    ''' <summary>
    ''' Only the item type is given, so each integer is written as a child element with the
    ''' serializer's default name for Integer. The same applies to the next two lists.
    ''' </summary>
    <XmlArrayItem(GetType(Integer))>
    Public ReadOnly Property FreshAirTypeCode As List(Of Integer)
        Get
            Return Me._freshAirTypeCode
        End Get
    End Property

    <XmlArrayItem(GetType(Integer))>
    Public ReadOnly Property ExchangeTypeCode As List(Of Integer)
        Get
            Return Me._exchangeTypeCode
        End Get
    End Property

    <XmlArrayItem(GetType(Integer))>
    Public ReadOnly Property HotwaterTypeCode As List(Of Integer)
        Get
            Return Me._hotwaterTypeCode
        End Get
    End Property

    Public Property ContantsFreshAirConfiguration As Integer
    Public Property AllFreshAirConfiguration As Integer
    Public Property ContantsExchangeConfiguration As Integer
    Public Property AllExchangeConfiguration As Integer
    Public Property HasHumidifier As Boolean
    ''' <summary>
    ''' 全新风-新风单元出风温度时的进风温度补偿(供修正算法使用)
    ''' </summary>
    Public Property AllFreshAirTC2Correction As Double
    ''' <summary>
    ''' Unlike CoolRelativeEquation and HeatRelativeEquation, this has no initializer and stays
    ''' Nothing until it is assigned or deserialized.
    ''' </summary>
    Public Property ReviseEquation As EquationEntity
    ''' <summary>
    ''' 外机硬件定角(也是软件角度)
    ''' </summary>
    Public Property OutdoorHardFlowAngle As Double
    ''' <summary>
    ''' 内机硬件定角
    ''' </summary>
    Public Property IndoorHardFlowAngle As Double

    ''' <summary>
    ''' Shipped, Compensation, Shortage and Additional all name their items "Refrigerant". In XML
    ''' they are told apart only by the enclosing element of their property.
    ''' </summary>
    <XmlArrayItem("Refrigerant", GetType(RefrigerantEntity))>
    Public ReadOnly Property Shipped As RefrigerantCollection
        Get
            Return Me._shipped
        End Get
    End Property

    <XmlArrayItem("Refrigerant", GetType(RefrigerantEntity))>
    Public ReadOnly Property Compensation As RefrigerantCollection
        Get
            Return Me._compensation
        End Get
    End Property

    <XmlArrayItem("Refrigerant", GetType(RefrigerantEntity))>
    Public ReadOnly Property Shortage As RefrigerantCollection
        Get
            Return Me._shortage
        End Get
    End Property

    <XmlArrayItem("Refrigerant", GetType(RefrigerantEntity))>
    Public ReadOnly Property Additional As RefrigerantCollection
        Get
            Return Me._additional
        End Get
    End Property

    ''' <summary>
    ''' Cooling and heating coefficients use the same item element name and are kept apart by their
    ''' property elements.
    ''' </summary>
    <XmlArrayItem("Coefficient", GetType(CoefficientEntity))>
    Public ReadOnly Property CoolCoefficient As CoefficientCollection
        Get
            Return Me._coolCoefficient
        End Get
    End Property

    <XmlArrayItem("Coefficient", GetType(CoefficientEntity))>
    Public ReadOnly Property HeatCoefficient As CoefficientCollection
        Get
            Return Me._heatCoefficient
        End Get
    End Property

    ''' <summary>
    ''' 制冷压缩机频率关系式
    ''' </summary>
    Public Property CoolRelativeEquation As EquationEntity = New EquationEntity
    ''' <summary>
    ''' 制热压缩机频率关系式
    ''' </summary>
    Public Property HeatRelativeEquation As EquationEntity = New EquationEntity

    <XmlArrayItem("Pipe", GetType(PipeEntity))>
    Public ReadOnly Property LiquidPipe As PipeCollection
        Get
            Return Me._liquidPipe
        End Get
    End Property

    <XmlArrayItem("Spec", GetType(SpecEntity))>
    Public ReadOnly Property OutdoorSpec As SpecCollection
        Get
            Return Me._outdoorSpec
        End Get
    End Property

    ''' <summary>
    ''' 是否可以选择内机的充注冷媒类型。
    ''' </summary>
    Public Property SelectableIndoorRefrigerant As Boolean = False

    ''' <summary>
    ''' Both indoor collections hold IndoorRefrigerantEntity items under the element name
    ''' "Refrigerant". One holds the base values and the other the corrective values.
    ''' </summary>
    <XmlArrayItem("Refrigerant", GetType(IndoorRefrigerantEntity))>
    Public ReadOnly Property IndoorRefrigerant As IndoorRefrigerantCollection
        Get
            Return Me._indoorRefrigerant
        End Get
    End Property

    <XmlArrayItem("Refrigerant", GetType(IndoorRefrigerantEntity))>
    Public ReadOnly Property IndoorRefrigerantCorrective As IndoorRefrigerantCollection
        Get
            Return Me._indoorRefrigerantCorrective
        End Get
    End Property

    ''' <summary>
    ''' 指定计算过程中的文字示例
    ''' </summary>
    <XmlArrayItem("Item", GetType(CalculateFormulaTextEntity))>
    Public ReadOnly Property CalculateFormulaTexts As List(Of CalculateFormulaTextEntity)
        Get
            Return Me._calculateFormulaTexts
        End Get
    End Property

    ''' <summary>
    ''' Starts as CalculateDialogType.None until a configured value replaces it.
    ''' </summary>
    Public Property CalculateDialogType As CalculateDialogType = CalculateDialogType.None

    ''' <summary>
    ''' 显示附加信息使用不参与机型性能计算的外机名称
    ''' </summary>
    Public Property AdditionalInformationOutdoorCombinationUnit As String = String.Empty

    ''' <summary>
    ''' 是否允许录入附件报告页?
    ''' 启用传手填数据功能时，附件报告页是自动生成的。
    ''' 未启用则，允许用户通过菜单手动加入附件报告页。
    ''' </summary>
    Public Property AllowExtensionReportPage As Boolean = False

    ''' <summary>
    ''' The model group.
    ''' </summary>
    <XmlArrayItem("Model", GetType(ModelGroup))>
    Public Property ModelGroup As ModelGroup() = New ModelGroup() {}

    ''' <summary>
    ''' The Trunk defaults.
    ''' </summary>
    <XmlArrayItem("Group", GetType(GroupDefaults))>
    Public Property GroupDefaults As GroupDefaults() = New GroupDefaults() {}

    ''' <summary>
    ''' 追加项的默认值。
    ''' </summary>
    <XmlArrayItem("Append", GetType(AppendTextItem))>
    Public Property AppendTexts As AppendTextItem() = New AppendTextItem() {}

#End Region

    ''' <summary>
    ''' XmlSerializer needs a public parameterless constructor to create the instance before it
    ''' fills the properties.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Only SystemType is set. Every other member keeps its initializer value.
    ''' </summary>
    Public Sub New(systemType As Integer)
        Me.SystemType = systemType
    End Sub

    Public Function GetGroupDefaults(groupNo As Integer) As GroupDefaults
        ' An empty array returns Nothing at once, without running the search.
        If Me.GroupDefaults?.Length = 0 Then Return Nothing

        ' The first entry whose GroupNo matches is returned, so if group numbers repeat, later
        ' entries are never reached. If nothing matches, the result is Nothing.
        Return Me.GroupDefaults.FirstOrDefault(Function(x) x.GroupNo = groupNo)
    End Function

    ''' <summary>
    ''' Returns the group entry when one exists for groupNo and selector accepts it. Otherwise it
    ''' returns this instance. For example, if group 2 exists and its override flag is checked by
    ''' the selector, group 2's entry is returned when the flag is set, and these defaults are
    ''' returned when it is not.
    ''' </summary>
    Public Function GetGroupOrDefault(groupNo As Integer, selector As Func(Of GroupDefaults, Boolean)) As DefaultsEntity

        Dim groupItem = Me.GetGroupDefaults(groupNo)
        ' When there is no group entry, the selector is never invoked.
        If groupItem Is Nothing Then Return Me

        Return If(selector.Invoke(groupItem), groupItem, Me)

    End Function


    ''' <summary>
    ''' The lookup follows the same pattern as GetGroupDefaults. An empty array returns Nothing.
    ''' </summary>
    Public Function GetAppendText(key As String) As AppendTextItem
        If Me.AppendTexts?.Length = 0 Then Return Nothing

        ' Keys are compared ordinally, ignoring case, so "Note" and "NOTE" match the same item.
        ' The first match wins.
        Return Me.AppendTexts.FirstOrDefault(Function(x) String.Equals(x.Key, key, StringComparison.OrdinalIgnoreCase))
    End Function

End Class

''' <summary>
''' 机组状态实体( 内机状态、外机状态、运行模式、停机模式 )
''' </summary>
Public Class OutdoorStatusEntity
    Inherits VALRIVIA.Framework.AbstractEntity
    Implements IStatus

#Region "Fields"

#End Region

    ''' <summary>
    ''' 是否选中。
    ''' 可手动改变状态。
    ''' </summary>
    Public Property Connect As Boolean

    ''' <summary>
    ''' 被设置为备机时的连接状态，用于取消设置备机时恢复状态的操作。
    ''' </summary>
    Public Property ConnectBackup As Boolean

    ''' <summary>
    ''' 组装后的机组马力
    ''' </summary>
    Public Property Horsepower As Double
    ''' <summary>
    ''' 组装后的机组名义制冷量
    ''' </summary>
    Public Property Capacity As Double
    ''' <summary>
    ''' 运行模式
    ''' </summary>
    Public Property OperationMode As String
    ''' <summary>
    ''' 压焓图压力角度
    ''' </summary>
    Public Property PmvAngle As Double
    ''' <summary>
    ''' 是否停用
    ''' </summary>
    Public Property Disabled As Boolean

    ''' <summary>
    ''' Starts OperationMode as an empty string so GetValue never returns Nothing for it on a new
    ''' instance.
    ''' </summary>
    Public Sub New()
        Me.OperationMode = String.Empty
    End Sub

    ''' <summary>
    ''' Only Connect, Horsepower, Capacity, OperationMode and PmvAngle are reset. ConnectBackup and
    ''' Disabled keep their values across Clear.
    ''' </summary>
    Public Sub Clear() Implements IStatus.Clear
        _Connect = False
        _Horsepower = 0.0
        _Capacity = 0.0
        _OperationMode = String.Empty
        _PmvAngle = 0
    End Sub

    ''' <summary>
    ''' The name is lowercased before matching, so "Capacity" and "CAPACITY" both work. Connect and
    ''' ConnectBackup cannot be reached by name, and any unknown name returns Nothing.
    ''' </summary>
    Public Function GetValue(name As String) As Object Implements IStatus.GetValue
        Select Case name.ToLower
            Case "horsepower"
                Return Horsepower
            Case "capacity"
                Return Capacity
            Case "operationmode"
                Return OperationMode
            Case "pmvangle"
                Return PmvAngle
            Case "disabled"
                Return Disabled
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Names are matched the same way as in GetValue, and unknown names are ignored without
    ''' changing anything.
    ''' </summary>
    Public Sub SetValue(name As String, value As Object) Implements IStatus.SetValue
        Select Case name.ToLower
            Case "horsepower"
                ' The property is passed ByRef, so the result of TryParse is copied back even when
                ' parsing fails. "abc" therefore sets Horsepower to 0 instead of leaving the old
                ' value. Capacity and PmvAngle behave the same way, and Disabled becomes False.
                Double.TryParse(value.ToString(), Horsepower)
            Case "capacity"
                Double.TryParse(value.ToString(), Capacity)
            Case "operationmode"
                ' Convert.ToString turns Nothing into an empty string, so OperationMode does not
                ' become Nothing through this path.
                OperationMode = Convert.ToString(value)
            Case "pmvangle"
                Double.TryParse(value.ToString(), PmvAngle)
            Case "disabled"
                Boolean.TryParse(value.ToString(), Disabled)
        End Select
    End Sub

End Class

End Namespace
