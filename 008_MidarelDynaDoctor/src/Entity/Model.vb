' Defines the XML catalog of equipment models, whose root holds outdoor and indoor model lists.
' Indoor models list capacities by rank. Outdoor capacities carry a power, a refrigerant amount,
' and optionally per-kind refrigerant amounts. Power stores one value in each of three units plus
' optional sub-powers, and GetValues flattens these into one list for a chosen unit.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports Midarel.DynaDoctor.Common.Util
Imports Midarel.DynaDoctor.Extensions

Namespace Entity
Public Class Model
    <XmlArrayItem(GetType(OutdoorModel))> _
    Public ReadOnly Property OutdoorModels As New OutdoorModelCollection()

    <XmlArrayItem(GetType(IndoorModel))> _
    Public ReadOnly Property IndoorModels As New IndoorModelCollection()

End Class

''' <summary>
''' An alternative power entry that stores the same capacity in three units.
''' </summary>
Public Class SubPower
    <XmlAttribute()>
    Public Property Horsepower As Double
    <XmlAttribute()>
    Public Property Ton As Double
    <XmlAttribute()>
    Public Property KBtu As Double

    ''' <summary>
    ''' Returns the stored field for the requested unit; any other enum value raises
    ''' ArgumentException.
    ''' </summary>
    Public Function GetValue(ByVal unit As ConvertUtils.PowerUnits) As Double
        Select Case unit
            Case ConvertUtils.PowerUnits.Horsepower
                Return Me.Horsepower
            Case ConvertUtils.PowerUnits.RefTon
                Return Me.Ton
            Case ConvertUtils.PowerUnits.KBtu
                Return Me.KBtu
            Case Else
                Throw New ArgumentException(String.Format("対応しない単位 {0} が指定されました。", unit))
        End Select
    End Function
End Class

''' <summary>
''' The main power in three units, plus an optional array of alternative sub-powers.
''' </summary>
Public Class Power
    Public Property Horsepower As Double
    Public Property Ton As Double
    Public Property KBtu As Double
    <XmlArrayItem("SubPower")>
    Public Property SubPowers As SubPower()

    Public Function GetValue(ByVal unit As ConvertUtils.PowerUnits) As Double
        Select Case unit
            Case ConvertUtils.PowerUnits.Horsepower
                Return Me.Horsepower
            Case ConvertUtils.PowerUnits.RefTon
                Return Me.Ton
            Case ConvertUtils.PowerUnits.KBtu
                Return Me.KBtu
            Case Else
                Throw New ArgumentException(String.Format("対応しない単位 {0} が指定されました。", unit))
        End Select
    End Function

    ''' <summary>
    ''' GetValues checks this first, so SubPowers is iterated only when IsEmpty reports entries.
    ''' </summary>
    Public Function HasSubPowers() As Boolean
        Return Not Me.SubPowers.IsEmpty()
    End Function

    ''' <summary>
    ''' The main value always comes first, followed by the sub-powers in array order. For example,
    ''' main horsepower 10 with sub-powers 8 and 12 gives [10, 8, 12]. An unsupported unit throws,
    ''' just as GetValue does.
    ''' </summary>
    Public Function GetValues(ByVal unit As ConvertUtils.PowerUnits) As List(Of Double)
        Dim values As New List(Of Double)()
        values.Add(Me.GetValue(unit))
        If Me.HasSubPowers() Then
            Me.SubPowers.Iterate(
                Sub(x)
                    values.Add(x.GetValue(unit))
                End Sub)
        End If
        Return values
    End Function
End Class

''' <summary>
''' Power and refrigerant amount for one indoor capacity rank.
''' </summary>
Public Class IndoorCapacity
    <XmlAttribute()>
    Public Property Rank As Integer
    Public Property Power As Power
    Public Property Refrigerant As Double
End Class

Public Class IndoorCapacityCollection
    Inherits List(Of IndoorCapacity)


    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(capacity As Integer)
        MyBase.New(capacity)
    End Sub

    Public Sub New(collection As IEnumerable(Of IndoorCapacity))
        MyBase.New(collection)
    End Sub

End Class

''' <summary>
''' Because of DefaultValue(0), a Kind of 0 is left out of the XML. The constructor also sets 0, so
''' a Kind missing from the XML reads back as 0.
''' </summary>
Public Class IndoorModel
    <XmlAttribute()>
    Public Property No As Integer
    <XmlAttribute()>
    <DefaultValue(0)>
    Public Property Kind As Integer
    Public Property Name As String
    <XmlArrayItem(ElementName:="Capacity")>
    Public ReadOnly Property Capacities As New IndoorCapacityCollection

    Public Sub New()
        Kind = 0
    End Sub
End Class

Public Class IndoorModelCollection
    Inherits List(Of IndoorModel)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(capacity As Integer)
        MyBase.New(capacity)
    End Sub

    Public Sub New(collection As IEnumerable(Of IndoorModel))
        MyBase.New(collection)
    End Sub
End Class

''' <summary>
''' Refrigerant is the single amount used when the per-kind Refrigerants list is empty.
''' </summary>
Public Class OutdoorCapacity
    <XmlAttribute()>
    Public Property No As Integer = 0
    Public Property Name As String = ""
    Public Property Power As Power
    Public Property Refrigerant As Double = 0
    <XmlArrayItem("Refrigerant")>
    Public Property Refrigerants As CapacityRefrigerant()
    ''' <summary>
    ''' 能力ごとに冷媒が変わるか
    ''' </summary>
    Public Property SelectableRefrigerantPerCapacity As Boolean
    ''' <summary>
    ''' 全系統新鮮空気導入が選択可能か
    ''' </summary>
    Public Property SelectableAllFAIntake As Boolean
    ''' <summary>
    ''' 定数
    ''' </summary>
    Public Property Coefficient As CapacityCoefficient

    ''' <summary>
    ''' With no per-kind list, only kind 0 counts as available. Otherwise any entry with that kind
    ''' counts; for example, with kinds {1, 2}, kind 0 gives False.
    ''' </summary>
    Public Function HasKindRefrigerant(Optional ByVal kind As Integer = 0) As Boolean
        If Refrigerants.IsEmpty() Then Return kind = 0
        Return Refrigerants.Any(Function(x) x.Kind = kind)
    End Function

    ''' <summary>
    ''' With an empty list, kind 0 returns Refrigerant and any other kind returns 0. Otherwise the
    ''' first matching entry is mapped to its Value through GetOrElse, with Nothing as the fallback.
    ''' An empty list and a list without the kind can therefore give different results.
    ''' </summary>
    Public Function GetRefrigerant(Optional ByVal kind As Integer = 0) As Double?
        If Refrigerants.IsEmpty() Then Return If(kind = 0, Me.Refrigerant, 0)
        Return Refrigerants.FirstOrDefault(Function(x) x.Kind = kind).GetOrElse(Of Double?)(Function(x) x.Value, Nothing)
    End Function
End Class

Public Class OutdoorCapacityCollection
    Inherits List(Of OutdoorCapacity)


    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(capacity As Integer)
        MyBase.New(capacity)
    End Sub

    Public Sub New(collection As IEnumerable(Of OutdoorCapacity))
        MyBase.New(collection)
    End Sub

End Class

End Namespace
