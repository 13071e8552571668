' Aggregates everything one report holds: the report and project records, the outdoor, indoor and
' ice data sets, the pipe list and the import data set. ChangeReportNo walks down into every
' child. Clone copies each child and rebuilds the whole through Builder. Equals and GetHashCode
' cover the same seven parts. The public constructor gives every part a new empty instance, so a
' fresh report data set has no Nothing parts.
Imports System.ComponentModel

Namespace Table.DataSet
''' <summary>
''' 报告数据集
''' </summary>
Public Class ReportDataSet
    Implements ICloneable, IEquatable(Of ReportDataSet)

    ''' <summary>
    ''' Read-only auto-properties whose hidden fields are set once in the private constructor. The
    ''' references never change afterwards, but the objects they point to are still modified, for
    ''' example by ChangeReportNo.
    ''' </summary>
    Public ReadOnly Property Report() As Report
    Public ReadOnly Property Project() As Project
    Public ReadOnly Property Outdoor() As OutdoorDataSet
    Public ReadOnly Property Indoor() As IndoorDataSet
    Public ReadOnly Property Ice() As IceDataSet
    Public ReadOnly Property Pipes() As PipeInformationCollection
    ''' <summary>
    ''' 标定
    ''' </summary>
    Public ReadOnly Property Import() As ImportDataSet

    Public Sub New()
        Me.New(New Report(), New Project(), New OutdoorDataSet(), New IndoorDataSet(), New IceDataSet(),
               New PipeInformationCollection(), New ImportDataSet())
    End Sub

    Private Sub New(ByVal report As Report, ByVal project As Project, ByVal outdoor As OutdoorDataSet,
                    ByVal indoor As IndoorDataSet, ByVal ice As IceDataSet,
                    ByVal pipes As PipeInformationCollection, ByVal import As ImportDataSet)
        _report = report
        _project = project
        _outdoor = outdoor
        _indoor = indoor
        _ice = ice
        _pipes = pipes
        _import = import
    End Sub

    ''' <summary>
    ''' 变更报告编号
    ''' </summary>
    Public Sub ChangeReportNo(ByVal no As Int32)
        ' The report record takes the number as No and the project takes it as ReportNo. The
        ' outdoor, indoor and ice data sets and the import set renumber their own contents, while
        ' the pipes are set one by one here.
        _report.No = no
        _project.ReportNo = no
        _outdoor.ChangeReportNo(no)
        _indoor.ChangeReportNo(no)
        _ice.ChangeReportNo(no)
        For Each pipe As PipeInformation In _pipes
            pipe.ReportNo = no
        Next
        _import.ChangeReportNo(no)
    End Sub

    Public Function Clone() As ReportDataSet
        Return DirectCast(CloneableClone(), ReportDataSet)
    End Function

    Private Function CloneableClone() As Object Implements ICloneable.Clone
        ' Each of the seven parts is cloned through its own Clone, and Builder passes the copies
        ' to the private constructor.
        Return New Builder() With {
            .Report = Me._report.Clone(),
            .Project = Me._project.Clone(),
            .Outdoor = Me._outdoor.Clone(),
            .Indoor = Me._indoor.Clone(),
            .Ice = Me._ice.Clone(),
            .Pipes = Me._pipes.Clone(),
            .Import = Me._import.Clone()
        }.Build()
    End Function


    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If TypeOf obj Is ReportDataSet Then
            Return Me.Equals(DirectCast(obj, ReportDataSet))
        End If
        Return False
    End Function

    Public Overloads Function Equals(ByVal other As ReportDataSet) As Boolean Implements IEquatable(Of ReportDataSet).Equals
        If other Is Nothing Then
            Return False
        End If
        ' And evaluates all seven comparisons, so every child's Equals runs even after a mismatch.
        Return _
            Me.Report.Equals(other.Report) And
            Me.Project.Equals(other.Project) And
            Me.Outdoor.Equals(other.Outdoor) And
            Me.Indoor.Equals(other.Indoor) And
            Me.Ice.Equals(other.Ice) And
            Me.Pipes.Equals(other.Pipes) And
            Me.Import.Equals(other.Import)
    End Function

    Public Overrides Function GetHashCode() As Integer
        ' Xor-combines the seven part hashes, mirroring the parts that Equals compares.
        Dim res As Int32 = 0
        res = res Xor Me.Report.GetHashCode()
        res = res Xor Me.Project.GetHashCode()
        res = res Xor Me.Outdoor.GetHashCode()
        res = res Xor Me.Indoor.GetHashCode()
        res = res Xor Me.Ice.GetHashCode()
        res = res Xor Me.Pipes.GetHashCode()
        res = res Xor Me.Import.GetHashCode()
        Return res
    End Function

    ''' <summary>
    ''' 报告数据集构建器
    ''' </summary>
    Friend Class Builder
        Public Property Report() As Report
        Public Property Project() As Project
        Public Property Outdoor() As OutdoorDataSet
        Public Property Indoor() As IndoorDataSet
        Public Property Ice() As IceDataSet
        Public Property Pipes() As PipeInformationCollection
        Public Property Import() As ImportDataSet
        Public Function Build() As ReportDataSet
            ' Build forwards the properties unchanged, so every one of them should be set to avoid
            ' Nothing parts.
            Return New ReportDataSet(Report, Project, Outdoor, Indoor, Ice, Pipes, Import)
        End Function
    End Class
End Class
End Namespace
