' Holds an outdoor report's information record, its model and result collections and a single
' capacity record as one unit. The parts come either new and empty from the public constructor or
' from Clone's per-part copies, which pass through Builder into the private constructor.
' ChangeReportNo and Trim forward changes into the parts, while Equals and GetHashCode cover all
' four of them.
Imports System.ComponentModel

Namespace Table.DataSet
''' <summary>
''' 室外数据集
''' </summary>
Public Class OutdoorDataSet
    Implements ICloneable, IEquatable(Of OutdoorDataSet)

    ''' <summary>
    ''' The read-only auto-properties are backed by hidden underscore-prefixed fields, which only
    ''' the private constructor assigns.
    ''' </summary>
    Public ReadOnly Property Information() As OutdoorInformation
    ''' <summary>
    ''' 主机集
    ''' </summary>
    Public ReadOnly Property Models() As OutdoorModelCollection

    Public ReadOnly Property Results() As OutdoorResultCollection

    ''' <summary>
    ''' 制冷量
    ''' </summary>
    Public ReadOnly Property Capacity() As OutdoorCapacity

    Public Sub New()
        Me.New(New OutdoorInformation(), New OutdoorModelCollection(), New OutdoorResultCollection(),
               New OutdoorCapacity())
    End Sub

    Private Sub New(ByVal information As OutdoorInformation, ByVal models As OutdoorModelCollection,
                    ByVal results As OutdoorResultCollection, ByVal capacity As OutdoorCapacity)
        _information = information
        _models = models
        _results = results
        _capacity = capacity
    End Sub

    ''' <summary>
    ''' 变更报告编号
    ''' </summary>
    Public Sub ChangeReportNo(ByVal no As Int32)
        ' Capacity is a single record rather than a collection, so it is set directly after the
        ' two loops. Every part ends up carrying the new number.
        _information.ReportNo = no
        For Each model As OutdoorModel In _models
            model.ReportNo = no
        Next
        For Each result As OutdoorResult In _results
            result.ReportNo = no
        Next
        _capacity.ReportNo = no
    End Sub

    ''' <summary>
    ''' 修整数据集
    ''' </summary>
    ''' <remarks>
    ''' 一般用于移除超出台数的数据项
    ''' </remarks>
    Public Sub Trim(ByVal quantity As Int32)
        ' Trims only the models and results to the quantity; information and capacity are single
        ' records and stay untouched.
        _models.Trim(quantity)
        _results.Trim(quantity)
    End Sub

    Public Function Clone() As OutdoorDataSet
        Return DirectCast(CloneableClone(), OutdoorDataSet)
    End Function

    Private Function CloneableClone() As Object Implements ICloneable.Clone
        ' Clones each of the four parts separately and assembles them through Builder.
        Return New Builder() With {
            .Information = Me._information.Clone(),
            .Models = Me._models.Clone(),
            .Results = Me._results.Clone(),
            .Capacity = Me._capacity.Clone()
        }.Build()
    End Function


    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If TypeOf obj Is OutdoorDataSet Then
            Return Me.Equals(DirectCast(obj, OutdoorDataSet))
        End If
        Return False
    End Function

    Public Overloads Function Equals(ByVal other As OutdoorDataSet) As Boolean Implements IEquatable(Of OutdoorDataSet).Equals
        If other Is Nothing Then
            Return False
        End If
        ' And evaluates all four comparisons rather than stopping at the first mismatch.
        Return _
            Me.Information.Equals(other.Information) And
            Me.Models.Equals(other.Models) And
            Me.Results.Equals(other.Results) And
            Me.Capacity.Equals(other.Capacity)
    End Function

    Public Overrides Function GetHashCode() As Integer
        ' Xor over the hashes of the four parts that Equals compares; Xor gives the same result
        ' whatever order the parts are combined in.
        Dim res As Int32 = 0
        res = res Xor Me.Information.GetHashCode()
        res = res Xor Me.Models.GetHashCode()
        res = res Xor Me.Results.GetHashCode()
        res = res Xor Me.Capacity.GetHashCode()
        Return res
    End Function

    ''' <summary>
    ''' 室外数据集构建器
    ''' </summary>
    Friend Class Builder
        Public Property Information() As OutdoorInformation
        Public Property Models() As OutdoorModelCollection
        Public Property Results() As OutdoorResultCollection
        Public Property Capacity() As OutdoorCapacity
        Public Function Build() As OutdoorDataSet
            ' Unset builder properties reach the new data set as Nothing, so all four should be
            ' filled before Build is called.
            Return New OutdoorDataSet(Information, Models, Results, Capacity)
        End Function
    End Class
End Class
End Namespace
