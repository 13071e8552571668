' Holds output settings: fifteen check flags for indoor, outdoor and pipe items, a central
' controller flag, an output line type, and three lists of ColumnVisibilityEntity for system,
' indoor and outdoor columns. The constructor sets every flag to True and the line type to All,
' matching the DefaultValue attributes where they are present. The three lists are read-only
' fields created once per instance, so they are filled in place rather than replaced. Clone goes
' through DeepClone, which copies the flags by value and refills each list from the source list's
' Clone.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports VALRIVIA.Framework

Public Class OutputOptionEntity
    Inherits AbstractEntity

#Region "Properties"

    <DefaultValue(True)> _
    Public Property IndoorNameCheck() As Boolean

    <DefaultValue(True)> _
    Public Property IndoorTypeCheck() As Boolean

    <DefaultValue(True)> _
    Public Property IndoorModelCheck() As Boolean

    <DefaultValue(True)> _
	Public Property IndoorPowerCheck() As Boolean

    <DefaultValue(True)> _
    Public Property IndoorCoolingCapacityCheck() As Boolean

    <DefaultValue(True)> _
    Public Property IndoorHeatingCapacityCheck() As Boolean

    <DefaultValue(True)> _
    Public Property IndoorFloorCheck() As Boolean

    <DefaultValue(True)> _
    Public Property IndoorTenantCheck() As Boolean

    <DefaultValue(True)> _
    Public Property OutdoorNameCheck() As Boolean

    <DefaultValue(True)> _
    Public Property OutdoorTypeCheck() As Boolean

    ''' <summary>
    ''' This flag and the next two carry no DefaultValue attribute, so XmlSerializer writes them
    ''' whatever their value; the constructor still starts them at True.
    ''' </summary>
    Public Property OutdoorModelCheck() As Boolean

    Public Property OutdoorPowerCheck() As Boolean

    Public Property OutdoorCentralCheck() As Boolean

    <DefaultValue(True)> _
    Public Property PipeSizeCheck() As Boolean

    <DefaultValue(True)> _
    Public Property PipeLengthCheck() As Boolean

    ''' <summary>
    ''' Read-only, backed by a field created at construction. XmlSerializer fills such a collection
    ''' by adding items to the existing instance, and XmlArrayItem names ColumnVisibilityEntity as
    ''' the element type.
    ''' </summary>
    <XmlArrayItem(GetType(ColumnVisibilityEntity))> _
    Public ReadOnly Property SystemColumnVisibilities() As ColumnVisibilityCollection
        Get
            Return _systemColumnVisibilities
        End Get
    End Property
    Private ReadOnly _systemColumnVisibilities As New ColumnVisibilityCollection

    <XmlArrayItem(GetType(ColumnVisibilityEntity))> _
    Public ReadOnly Property IndoorColumnVisibilities() As ColumnVisibilityCollection
        Get
            Return _indoorColumnVisibilities
        End Get
    End Property
    Private ReadOnly _indoorColumnVisibilities As New ColumnVisibilityCollection

    <XmlArrayItem(GetType(ColumnVisibilityEntity))> _
    Public ReadOnly Property OutdoorColumnVisibilities() As ColumnVisibilityCollection
        Get
            Return _outdoorColumnVisibilities
        End Get
    End Property
    Private ReadOnly _outdoorColumnVisibilities As New ColumnVisibilityCollection

    <DefaultValue(True)> _
    Public Property CentralControllerCheck() As Boolean

    <DefaultValue(GetType(OutputLineTypes), "All")> _
    Public Property OutputLineType() As OutputLineTypes

#End Region

    ''' <summary>
    ''' インスタンスを生成します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' DefaultValue attributes only describe defaults, so each flag is assigned here.
        ' XmlSerializer omits a value equal to its DefaultValue, and reading it back restores the
        ' right value only because the constructor sets that same value.
        Me.CentralControllerCheck = True
        Me.OutputLineType = OutputLineTypes.All

        Me._indoorNameCheck = True
        Me._indoorTypeCheck = True
        Me._indoorModelCheck = True
        Me._indoorPowerCheck = True
        Me._indoorCoolingCapacityCheck = True
        Me._indoorHeatingCapacityCheck = True
        Me._indoorFloorCheck = True
        Me._indoorTenantCheck = True
        Me._outdoorNameCheck = True
        Me._outdoorTypeCheck = True
        Me._outdoorModelCheck = True
        Me._outdoorPowerCheck = True
        Me._outdoorCentralCheck = True
        Me._pipeSizeCheck = True
        Me._pipeLengthCheck = True
    End Sub

#Region "Methods"

    ''' <summary>
    ''' インスタンスを複製します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Clone() As OutputOptionEntity
        ' Always returns the deep copy, so a clone never shares its column-visibility list objects
        ' with the source.
        Return Me.DeepClone()
    End Function

    ''' <summary>
    ''' インスタンスを奥まで複製します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DeepClone() As OutputOptionEntity

        ' The constructor first sets the defaults, and the initializer then overwrites every flag
        ' and the line type with this instance's values.
        Dim clone As New OutputOptionEntity With _
            {
            .IndoorNameCheck = Me._indoorNameCheck,
            .IndoorTypeCheck = Me._indoorTypeCheck,
            .IndoorModelCheck = Me._indoorModelCheck,
            .IndoorPowerCheck = Me._indoorPowerCheck,
            .IndoorCoolingCapacityCheck = Me._indoorCoolingCapacityCheck,
            .IndoorHeatingCapacityCheck = Me._indoorHeatingCapacityCheck,
            .IndoorFloorCheck = Me._indoorFloorCheck,
            .IndoorTenantCheck = Me._indoorTenantCheck,
            .OutdoorNameCheck = Me._outdoorNameCheck,
            .OutdoorTypeCheck = Me._outdoorTypeCheck,
            .OutdoorModelCheck = Me._outdoorModelCheck,
            .OutdoorPowerCheck = Me._outdoorPowerCheck,
            .OutdoorCentralCheck = Me._outdoorCentralCheck,
            .PipeSizeCheck = Me._pipeSizeCheck,
            .PipeLengthCheck = Me._pipeLengthCheck,
            .CentralControllerCheck = Me.CentralControllerCheck,
            .OutputLineType = Me.OutputLineType
            }

        ' The lists are read-only, so they cannot be assigned in the initializer; each list of the
        ' copy instead receives, through AddRange, the items of the source list's Clone.
        clone.SystemColumnVisibilities.AddRange(_systemColumnVisibilities.Clone)
        clone.IndoorColumnVisibilities.AddRange(_indoorColumnVisibilities.Clone)
        clone.OutdoorColumnVisibilities.AddRange(_outdoorColumnVisibilities.Clone)

        Return clone
    End Function

#End Region

End Class
