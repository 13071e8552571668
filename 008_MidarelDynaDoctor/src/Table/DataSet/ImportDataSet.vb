' Groups a report's display and graph import collections into one unit that can be renumbered,
' copied and compared part by part. The public constructor starts with both collections empty. The
' private constructor is reached only through Builder and takes collections that are already
' built; Clone uses it to assemble a copy from cloned parts. Equals and GetHashCode look at the
' same two parts, so they stay consistent with each other.
Imports System.ComponentModel

Namespace Table.DataSet
''' <summary>
''' 标定数据集
''' </summary>
Public Class ImportDataSet
    Implements ICloneable, IEquatable(Of ImportDataSet)

    Private _displays As DisplayImportCollection
    ''' <summary>
    ''' 显示图谱集
    ''' </summary>
    Public ReadOnly Property Displays() As DisplayImportCollection
        Get
            Return _displays
        End Get
    End Property

    Private _graphs As GraphImportCollection
    ''' <summary>
    ''' 曲线图谱集
    ''' </summary>
    Public ReadOnly Property Graphs() As GraphImportCollection
        Get
            Return _graphs
        End Get
    End Property

    Public Sub New()
        Me.New(New DisplayImportCollection(), New GraphImportCollection())
    End Sub

    Private Sub New(ByVal displays As DisplayImportCollection, ByVal graphs As GraphImportCollection)
        _displays = displays
        _graphs = graphs
    End Sub

    Public Sub ChangeReportNo(ByVal no As Int32)
        ' Writes the same report number onto every display and graph item so they stay tied to
        ' their report after renumbering. An empty collection simply has nothing to change.
        For Each dis As DisplayImport In _displays
            dis.ReportNo = no
        Next
        For Each gr As GraphImport In _graphs
            gr.ReportNo = no
        Next
    End Sub

    Public Function Clone() As ImportDataSet
        Return DirectCast(CloneableClone(), ImportDataSet)
    End Function

    Private Function CloneableClone() As Object Implements ICloneable.Clone
        ' Clones each collection on its own and lets Builder wrap the copies in a new
        ' ImportDataSet through the private constructor.
        Return New Builder() With {
            .Displays = Me._displays.Clone(),
            .Graphs = Me._graphs.Clone()
        }.Build()
    End Function


    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If TypeOf obj Is ImportDataSet Then
            Return Me.Equals(DirectCast(obj, ImportDataSet))
        End If
        Return False
    End Function

    Public Overloads Function Equals(ByVal other As ImportDataSet) As Boolean Implements IEquatable(Of ImportDataSet).Equals
        If other Is Nothing Then
            Return False
        End If
        ' And, unlike AndAlso, evaluates both comparisons even when the first one already fails.
        Return _
            Me.Displays.Equals(other.Displays) And
            Me.Graphs.Equals(other.Graphs)
    End Function

    Public Overrides Function GetHashCode() As Integer
        ' Xor-combines the hashes of the same two parts that Equals compares.
        Dim res As Int32 = 0
        res = res Xor Me.Displays.GetHashCode()
        res = res Xor Me.Graphs.GetHashCode()
        Return res
    End Function

    ''' <summary>
    ''' 标定数据集构建器
    ''' </summary>
    Friend Class Builder
        Public Property Displays() As DisplayImportCollection
        Public Property Graphs() As GraphImportCollection
        Public Function Build() As ImportDataSet
            ' Passes the properties as they stand, so any property left unset reaches the new data
            ' set as Nothing.
            Return New ImportDataSet(Displays, Graphs)
        End Function
    End Class
End Class
End Namespace
