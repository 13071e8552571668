' Bundles an indoor report's information record with its model, result, refrigerant and capacity
' collections and handles them as one unit. The public constructor fills every part with a new
' empty object. The private constructor is used only by Builder and stores parts supplied from
' outside; Clone rebuilds a copy this way from cloned parts. ChangeReportNo and Trim push changes
' down into the parts, and Equals and GetHashCode both cover all five parts.
Imports System.ComponentModel

Namespace Table.DataSet
Public Class IndoorDataSet
    Implements ICloneable, IEquatable(Of IndoorDataSet)

    ''' <summary>
    ''' Each read-only auto-property has a hidden field named with a leading underscore, and the
    ''' private constructor assigns those fields directly; nothing else reassigns them afterwards.
    ''' </summary>
    Public ReadOnly Property Information() As IndoorInformation
    ''' <summary>
    ''' 主机集
    ''' </summary>
    Public ReadOnly Property Models() As IndoorModelCollection

    Public ReadOnly Property Results() As IndoorResultCollection
    ''' <summary>
    ''' 制冷剂
    ''' </summary>
    Public ReadOnly Property Refrigerants() As IndoorRefrigerantCollection
    ''' <summary>
    ''' 制冷量
    ''' </summary>
    Public ReadOnly Property Capacities() As IndoorCapacityCollection

    Public Sub New()
        Me.New(New IndoorInformation(), New IndoorModelCollection(), New IndoorResultCollection(),
               New IndoorRefrigerantCollection(), New IndoorCapacityCollection())
    End Sub

    Private Sub New(ByVal information As IndoorInformation, ByVal models As IndoorModelCollection,
                    ByVal results As IndoorResultCollection, ByVal refrigerants As IndoorRefrigerantCollection,
                    ByVal capacities As IndoorCapacityCollection)
        _information = information
        _models = models
        _results = results
        _refrigerants = refrigerants
        _capacities = capacities
    End Sub

    ''' <summary>
    ''' 变更报告编号
    ''' </summary>
    Public Sub ChangeReportNo(ByVal no As Int32)
        ' Sets the number on the information record first and then on every item of each of the
        ' four collections, so no part keeps the old report number.
        _information.ReportNo = no
        For Each model As IndoorModel In _models
            model.ReportNo = no
        Next
        For Each result As IndoorResult In _results
            result.ReportNo = no
        Next
        For Each refrigerant As IndoorRefrigerant In _refrigerants
            refrigerant.ReportNo = no
        Next
        For Each capacity As IndoorCapacity In _capacities
            capacity.ReportNo = no
        Next
    End Sub

    ''' <summary>
    ''' 修整数据集
    ''' </summary>
    ''' <remarks>
    ''' 一般用于移除超出台数的数据项
    ''' </remarks>
    Public Sub Trim(ByVal quantity As Int32)
        ' Cuts only models and results down to the given quantity. Refrigerants and capacities are
        ' left as they are.
        _models.Trim(quantity)
        _results.Trim(quantity)
    End Sub

    Public Function Clone() As IndoorDataSet
        Return DirectCast(CloneableClone(), IndoorDataSet)
    End Function

    Private Function CloneableClone() As Object Implements ICloneable.Clone
        ' Each part is copied by its own Clone, and the copies go through Builder into the private
        ' constructor.
        Return New Builder() With {
            .Information = Me._information.Clone(),
            .Models = Me._models.Clone(),
            .Results = Me._results.Clone(),
            .Refrigerants = Me._refrigerants.Clone(),
            .Capacities = Me._capacities.Clone()
        }.Build()
    End Function


    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If TypeOf obj Is IndoorDataSet Then
            Return Me.Equals(DirectCast(obj, IndoorDataSet))
        End If
        Return False
    End Function

    Public Overloads Function Equals(ByVal other As IndoorDataSet) As Boolean Implements IEquatable(Of IndoorDataSet).Equals
        If other Is Nothing Then
            Return False
        End If
        ' And evaluates all five comparisons. Each part decides equality through its own Equals,
        ' so any order rules for the collections come from those collection classes.
        Return _
            Me.Information.Equals(other.Information) And
            Me.Models.Equals(other.Models) And
            Me.Results.Equals(other.Results) And
            Me.Refrigerants.Equals(other.Refrigerants) And
            Me.Capacities.Equals(other.Capacities)
    End Function

    Public Overrides Function GetHashCode() As Integer
        ' Xor-combines the hashes of the same five parts that Equals compares, so sets that are
        ' equal part by part hash alike as long as each part's hash agrees with its Equals.
        Dim res As Int32 = 0
        res = res Xor Me.Information.GetHashCode()
        res = res Xor Me.Models.GetHashCode()
        res = res Xor Me.Results.GetHashCode()
        res = res Xor Me.Refrigerants.GetHashCode()
        res = res Xor Me.Capacities.GetHashCode()
        Return res
    End Function

    ''' <summary>
    ''' 室内数据集构建器
    ''' </summary>
    Friend Class Builder
        Public Property Information() As IndoorInformation
        Public Property Models() As IndoorModelCollection
        Public Property Results() As IndoorResultCollection
        Public Property Refrigerants() As IndoorRefrigerantCollection
        Public Property Capacities() As IndoorCapacityCollection
        Public Function Build() As IndoorDataSet
            ' Build expects all five properties to be set, because the data set's methods use
            ' every part without checking for Nothing.
            Return New IndoorDataSet(Information, Models, Results, Refrigerants, Capacities)
        End Function
    End Class
End Class
End Namespace
