' Holds one outdoor capacity test of a report: its number, its capacity kind, how the indoor units
' are made up, and the type and horsepower of any extra refrigerant. MatchAddtionalRefrigerant
' tests a refrigerant entity against that extra type and horsepower. AllFreshAir is derived from
' the selection mode rather than stored. Records sort by ReportNo alone, while Equals and
' GetHashCode use all six stored fields.
Imports VALRIVIA.Framework.Collections

Namespace Table
    ''' <summary>
    ''' 室外机制冷制热量记录类。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class OutdoorCapacity
        Inherits AbstractRecord(Of OutdoorCapacity)
        Implements IComparable, IComparable(Of OutdoorCapacity), IEquatable(Of OutdoorCapacity)

        ''' <summary>
        ''' 试验记录编号。
        ''' </summary>
        ''' <remarks></remarks>
        Private _ReportNo As Integer
        Public Property ReportNo() As Integer
            Get
                Return _ReportNo
            End Get
            Set(ByVal value As Integer)
                _ReportNo = value
            End Set
        End Property

        ''' <summary>
        ''' 试验编号，例如：设备1-试验1。
        ''' </summary>
        ''' <remarks></remarks>
        Private _CapacityNo As Integer
        ''' <summary>
        ''' CapacityNo takes part in Equals and the hash but not in CompareTo.
        ''' </summary>
        Public Property CapacityNo() As Integer
            Get
                Return _CapacityNo
            End Get
            Set(ByVal value As Integer)
                _CapacityNo = value
            End Set
        End Property

        ''' <summary>
        ''' 制冷制热量类型：名义制冷制热量，最大制冷制热量。
        ''' </summary>
        ''' <remarks></remarks>
        Private _Kind As Integer
        Public Property Kind() As Integer
            Get
                Return _Kind
            End Get
            Set(ByVal value As Integer)
                _Kind = value
            End Set
        End Property

        ''' <summary>
        ''' 室内机组成模式。
        ''' </summary>
        ''' <remarks></remarks>
        Private _IndoorSelectionMode As IndoorSelectionMode
        ''' <summary>
        ''' The property shares its name with its enum type; VB still resolves
        ''' IndoorSelectionMode.AllFresh in AllFreshAir to the enum member.
        ''' </summary>
        Public Property IndoorSelectionMode() As IndoorSelectionMode
            Get
                Return _IndoorSelectionMode
            End Get
            Set(ByVal value As IndoorSelectionMode)
                _IndoorSelectionMode = value
            End Set
        End Property

        ''' <summary>
        ''' 全新风机是否开启。
        ''' </summary>
        ''' <remarks></remarks>
        ReadOnly Property AllFreshAir() As Boolean
            Get
                ' Computed on each read from IndoorSelectionMode, so it has no field of its own
                ' and cannot get out of step. It is True only for the AllFresh mode.
                Return Me.IndoorSelectionMode = IndoorSelectionMode.AllFresh
            End Get
        End Property

        ''' <summary>
        ''' 室内机组成中另加制冷剂的类型。
        ''' </summary>
        ''' <remarks></remarks>
        Private _AddtionalRefrigerantType As String = String.Empty
        Public Property AddtionalRefrigerantType() As String
            Get
                Return _AddtionalRefrigerantType
            End Get
            Set(ByVal value As String)
                _AddtionalRefrigerantType = value
            End Set
        End Property

        ''' <summary>
        ''' 室内机组成中另加制冷剂的马力。
        ''' </summary>
        ''' <remarks></remarks>
        Private _AddtionalRefrigerantPower As Double
        ''' <summary>
        ''' Horsepower is a Double, so both matching and equality depend on exact values.
        ''' </summary>
        Public Property AddtionalRefrigerantPower() As Double
            Get
                Return _AddtionalRefrigerantPower
            End Get
            Set(ByVal value As Double)
                _AddtionalRefrigerantPower = value
            End Set
        End Property

        ''' <summary>
        ''' 匹配附加制冷剂实体类型。
        ''' </summary>
        ''' <param name="entity">制冷剂实体类。</param>
        ''' <returns>是否匹配。</returns>
        ''' <remarks></remarks>
        Public Function MatchAddtionalRefrigerant(ByVal entity As Entity.RefrigerantEntity) As Boolean
            ' A missing entity never matches.
            If entity Is Nothing Then
                Return False
            End If
            ' The type must match by ordinal comparison, so case matters. Horsepower uses
            ' Double.Equals, so 2.5 matches 2.5 but not 2.50001.
            Return entity.Type.Equals(AddtionalRefrigerantType, StringComparison.Ordinal) AndAlso
                entity.Horsepower.Equals(AddtionalRefrigerantPower)
        End Function

#Region "实现IComparable(Of T)接口"

        ''' <summary>
        ''' 比较对象的先后顺序。
        ''' </summary>
        ''' <param name="obj">对象实例。</param>
        ''' <returns>对象相对位置。</returns>
        ''' <remarks></remarks>
        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            ' Other types and Nothing raise ArgumentException.
            If TypeOf obj Is OutdoorCapacity Then
                Return CompareTo(DirectCast(obj, OutdoorCapacity))
            Else
                Throw New ArgumentException("obj")
            End If
        End Function

        ''' <summary>
        ''' 比较对象的先后顺序。
        ''' </summary>
        ''' <param name="other">待比较对象实例。</param>
        ''' <returns>对象相对位置。</returns>
        ''' <remarks></remarks>
        Public Function CompareTo(ByVal other As OutdoorCapacity) _
            As Integer Implements IComparable(Of OutdoorCapacity).CompareTo
            If other Is Nothing Then
                Throw New ArgumentNullException("other")
            End If
            ' Only ReportNo is compared, so two tests of one report with different CapacityNo or
            ' Kind compare as 0 even though Equals is False.
            Return ReportNo.CompareTo(other.ReportNo)
        End Function

#End Region

#Region "实现IEquatable(Of T)接口"

        ''' <summary>
        ''' 判定是否相等。
        ''' </summary>
        ''' <param name="obj">内存对象引用。</param>
        ''' <returns>相等返回True，不相等返回False。</returns>
        ''' <remarks></remarks>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            ' Other types and Nothing give False rather than an exception.
            If TypeOf obj Is OutdoorCapacity Then
                Return Equals(DirectCast(obj, OutdoorCapacity))
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' 判定是否相等。
        ''' </summary>
        ''' <param name="other">室外机制冷制热量记录。</param>
        ''' <returns>相等返回True，不相等返回False。</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal other As OutdoorCapacity) _
            As Boolean Implements IEquatable(Of OutdoorCapacity).Equals
            If other Is Nothing Then
                Return False
            End If
            ' Equality covers every stored field, with the refrigerant type compared ordinally and
            ' the horsepower exactly. AllFreshAir needs no check since it follows from
            ' IndoorSelectionMode.
            Return ReportNo.Equals(other.ReportNo) AndAlso
                CapacityNo.Equals(other.CapacityNo) AndAlso
                Kind.Equals(other.Kind) AndAlso
                IndoorSelectionMode.Equals(other.IndoorSelectionMode) AndAlso
                AddtionalRefrigerantType.Equals(other.AddtionalRefrigerantType) AndAlso
                AddtionalRefrigerantPower.Equals(other.AddtionalRefrigerantPower)
        End Function

        ''' <summary>
        ''' 返回Hash值。如果两个实体属性一致，Hash值相等，但引用不一定相同。
        ''' </summary>
        ''' <returns>Hash值。</returns>
        ''' <remarks></remarks>
        Public Overrides Function GetHashCode() As Integer
            ' Seeded with 31 like IndoorCapacity, and the enum's hash is that of its underlying
            ' value. For ReportNo 1, CapacityNo 2 and Kind 1 the integer part is 31 Xor 1 Xor 2
            ' Xor 1 = 29, with Kind cancelling ReportNo.
            Return 31 Xor
                ReportNo.GetHashCode Xor
                CapacityNo.GetHashCode Xor
                Kind.GetHashCode Xor
                IndoorSelectionMode.GetHashCode Xor
                AddtionalRefrigerantType.GetHashCode Xor
                AddtionalRefrigerantPower.GetHashCode
        End Function

#End Region

    End Class
End Namespace
