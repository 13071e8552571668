' Builds the display units for capacity, refrigerant weight and pipe length from a Parameter, plus
' a combined "refrigerant per length" caption. The constructor calls Build straight away, so the
' properties are filled as soon as the object exists. Each unit is a PhysicalUnitItem that pairs
' an enum kind with its caption, created through the PhysicalUnitItem module's Create function.
Imports VALRIVIA.Framework
Imports Midarel.DynaDoctor.Common.Util

Namespace Entity
''' <summary>
''' 物理量単位エンティティクラス
''' </summary>
Public Class PhysicalUnitEntity

#Region " Member "
    ''' <summary>
    ''' Build reads this every time it runs, so calling Build again picks up changes made to the
    ''' same Parameter object.
    ''' </summary>
    Private _parameter As Parameter
#End Region

#Region " Constructor "
    Public Sub New(parameter As Parameter)
        _parameter = parameter

        ' Build must run here, because until it does, every unit property is Nothing.
        Build()
    End Sub
#End Region

#Region " Horsepower "
    Private _horsepower As PhysicalUnitItem(Of ConvertUtils.PowerUnits)
    ''' <summary>能力単位</summary>
    Public ReadOnly Property Horsepower As PhysicalUnitItem(Of ConvertUtils.PowerUnits)
        Get
            Return _horsepower
        End Get
    End Property
#End Region

#Region " Refrigerant "
    Private _refrigerant As PhysicalUnitItem(Of ConvertUtils.GravityUnits)
    ''' <summary>冷媒量単位</summary>
    Public ReadOnly Property Refrigerant As PhysicalUnitItem(Of ConvertUtils.GravityUnits)
        Get
            Return _refrigerant
        End Get
    End Property
#End Region

#Region " PipeLength "
    Private _pipeLength As PhysicalUnitItem(Of Midarel.Common.Util.ConvertUtils.LengthUnits)
    ''' <summary>配管長さ単位</summary>
    Public ReadOnly Property PipeLength As PhysicalUnitItem(Of Midarel.Common.Util.ConvertUtils.LengthUnits)
        Get
            Return _pipeLength
        End Get
    End Property
#End Region

#Region " AdditionalRefrigerantPerLength "
    Private _additionalRefrigerantPerLength As String
    ''' <summary>冷媒追加量/配管長さ単位</summary>
    Public ReadOnly Property AdditionalRefrigerantPerLength As String
        Get
            Return _additionalRefrigerantPerLength
        End Get
    End Property
#End Region

#Region " Initialize "
    ''' <summary>
    ''' The length unit follows CapacityUnit rather than a setting of its own. Horsepower gives
    ''' "HP", meters and "m". Any other capacity unit gives "Ton", feet and "ft". The weight caption
    ''' is the enum member's name, so with Horsepower the per-length caption is that name followed
    ''' by "/m".
    ''' </summary>
    Public Sub Build()
        ' 能力単位
        _horsepower = PhysicalUnitItem.Create(_parameter.CapacityUnit, If(_parameter.CapacityUnit = ConvertUtils.PowerUnits.Horsepower, "HP", "Ton"))
        ' 冷媒量単位
        _refrigerant = PhysicalUnitItem.Create(_parameter.WeightUnit, _parameter.WeightUnit.ToString())
        ' 配管長さ単位
        Dim lengthUnit = If(_parameter.CapacityUnit = ConvertUtils.PowerUnits.Horsepower, Midarel.Common.Util.ConvertUtils.LengthUnits.Meter, Midarel.Common.Util.ConvertUtils.LengthUnits.Feet)
        ' The length enum comes from Midarel.Common.Util.ConvertUtils, not the DynaDoctor
        ' ConvertUtils used for power and weight, which is why it is fully qualified.
        Dim pipeCaption = If(lengthUnit = Midarel.Common.Util.ConvertUtils.LengthUnits.Meter, "m", "ft")
        _pipeLength = PhysicalUnitItem.Create(lengthUnit, pipeCaption)
        ' 冷媒追加量/配管長さ単位
        _additionalRefrigerantPerLength = _refrigerant.Caption & "/" & _pipeLength.Caption

    End Sub
#End Region

End Class

''' <summary>
''' 物理量単位
''' </summary>
Public Class PhysicalUnitItem(Of T As Structure)

#Region " Constructor "
    ''' <summary>
    ''' Kind and caption can only be set here, so the pair cannot change after construction.
    ''' </summary>
    Public Sub New(kind As T, caption As String)
        _kind = kind
        _caption = caption
    End Sub
#End Region

#Region " Kind "
    Private _kind As T
    ''' <summary>種類</summary>
    Public ReadOnly Property Kind As T
        Get
            Return _kind
        End Get
    End Property
#End Region

#Region " Caption "
    Private _caption As String
    ''' <summary>キャプション</summary>
    Public ReadOnly Property Caption As String
        Get
            Return _caption
        End Get
    End Property
#End Region

End Class
''' <summary>
''' 物理量単位生成モジュール
''' </summary>
Public Module PhysicalUnitItem

    ''' <summary>
    ''' 物理量単位インスタンスを生成します
    ''' </summary>
    ''' <typeparam name="T">単位の種類</typeparam>
    ''' <param name="kind">種類</param>
    ''' <param name="caption">キャプション</param>
    ''' <returns>物理量単位インスタンス</returns>
    Public Function Create(Of T As Structure)(kind As T, caption As String) As PhysicalUnitItem(Of T)
        ' As a generic function, Create lets the compiler infer T from kind, so callers do not
        ' have to write PhysicalUnitItem(Of ...) themselves.
        Return New PhysicalUnitItem(Of T)(kind, caption)
    End Function

End Module
End Namespace
