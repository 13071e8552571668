' Holds one project record: report number, name, system, customer, test start and end kept as Long
' dates, file path, client and tester numbers, and free-text comment and proposal. It also renders
' the test period and splits the two text fields into lines. Ordering uses ReportNo alone, while
' Equals, GetHashCode and the = and <> operators use every stored property, so two records can
' sort as equal without being equal. The Object overload and both operators route to the typed
' Equals.
Imports VALRIVIA.Framework.Collections
Imports VALRIVIA.Framework.Util

Namespace Table

    ''' <summary>
    ''' 案件テーブル（マルチ用）
    ''' </summary>
    Public Class Project
        Inherits AbstractRecord(Of Project)
        Implements IComparable, IComparable(Of Project), IEquatable(Of Project)

        ''' <summary>
        ''' 報告書№
        ''' </summary>
        Public Property ReportNo As Integer
        ''' <summary>
        ''' 案件名
        ''' </summary>
        Public Property Name As String = String.Empty
        ''' <summary>
        ''' システム
        ''' </summary>
        Public Property System As String = String.Empty
        ''' <summary>
        ''' 顧客
        ''' </summary>
        Public Property Customer As String = String.Empty
        ''' <summary>
        ''' 試運転開始日付
        ''' </summary>
        Public Property TestStartDate As Long
        ''' <summary>
        ''' 試運転終了日付
        ''' </summary>
        Public Property TestFinalDate As Long
        ''' <summary>
        ''' 試運転期間
        ''' </summary>
        Public ReadOnly Property TestPeriod As String
            Get
                ' Both Long values are decoded with DateTime.FromBinary, so they need to be in the
                ' form DateTime.ToBinary produces. Each date is formatted with ToLongDateString in
                ' the current culture, and the two are joined by " - ".
                Return String.Format("{0} - {1}", DateTime.FromBinary(Me._TestStartDate).ToLongDateString, DateTime.FromBinary(Me._TestFinalDate).ToLongDateString)
            End Get
        End Property
        ''' <summary>
        ''' ファイルの保存場所
        ''' </summary>
        Public Property FilePath As String = String.Empty
        ''' <summary>
        ''' 客先№
        ''' </summary>
        Public Property ClientID As Integer
        ''' <summary>
        ''' 試運転№
        ''' </summary>
        Public Property TesterID As Integer
        ''' <summary>
        ''' 所見
        ''' </summary>
        Public Property Comment As String = String.Empty
        ''' <summary>
        ''' 提案
        ''' </summary>
        Public Property Proposal As String = String.Empty

        ''' <summary>
        ''' 所見文字列を改行分けした配列を返却
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>Excelシート格納用</remarks>
        Public Function GetCommentLines() As String()
            ' Splits only on the CR+LF pair, so a lone LF stays inside a line.
            ' StringSplitOptions.None keeps empty entries: an empty Comment yields one empty
            ' string, and "a" & vbCrLf & "b" & vbCrLf yields {"a", "b", ""}.
            Return _Comment.Split(New String() {vbCrLf}, StringSplitOptions.None)
        End Function
        ''' <summary>
        ''' 提案文字列を改行分けした配列を返却
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>Excelシート格納用</remarks>
        Public Function GetProposalLines() As String()
            Return _Proposal.Split(New String() {vbCrLf}, StringSplitOptions.None)
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="obj"></param>
        ''' <returns></returns>
        Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            ' TypeOf Nothing is never a Project, so passing Nothing here raises ArgumentException
            ' rather than ArgumentNullException.
            If TypeOf obj IsNot Project Then
                Throw New ArgumentException("obj")
            End If

            Return Me.CompareTo(DirectCast(obj, Project))
        End Function
        Public Function CompareTo(other As Project) As Integer Implements IComparable(Of Project).CompareTo
            If other Is Nothing Then
                Throw New ArgumentNullException("other")
            End If

            ' For example, ReportNo 3 against 7 gives a negative result, and two projects sharing
            ' a ReportNo compare as 0 whatever their other fields hold.
            Return Me.ReportNo.CompareTo(other.ReportNo)
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="obj"></param>
        ''' <returns></returns>
        Public Overrides Function Equals(obj As Object) As Boolean
            ' Nothing and other types are simply unequal here, whereas CompareTo throws for them.
            If TypeOf obj IsNot Project Then
                Return False
            End If

            Return Me.Equals(DirectCast(obj, Project))
        End Function
        Public Overloads Function Equals(other As Project) As Boolean Implements IEquatable(Of Project).Equals
            If other Is Nothing Then
                Return False
            End If

            ' And, unlike AndAlso, evaluates every comparison even after a mismatch. String.Equals
            ' compares ordinally and case-sensitively, and these calls need each string property
            ' to hold a value, which the String.Empty initializers supply.
            Return Me.ReportNo.Equals(other.ReportNo) And
                Me.Name.Equals(other.Name) And
                Me.System.Equals(other.System) And
                Me.Customer.Equals(other.Customer) And
                Me.TestStartDate.Equals(other.TestStartDate) And
                Me.TestFinalDate.Equals(other.TestFinalDate) And
                Me.FilePath.Equals(other.FilePath) And
                Me.ClientID.Equals(other.ClientID) And
                Me.TesterID.Equals(other.TesterID) And
                Me.Comment.Equals(other.Comment) And
                Me.Proposal.Equals(other.Proposal)
        End Function
        ''' <summary>
        ''' ハッシュコード生成
        ''' </summary>
        ''' <returns></returns>
        Public Overrides Function GetHashCode() As Integer
            ' XOR over the same fields that Equals compares keeps equal records at equal hashes,
            ' but XOR ignores which field a value came from: ClientID 1 with TesterID 2 and
            ' ClientID 2 with TesterID 1 both contribute 1 Xor 2 = 3. Every property is settable,
            ' so changing one after the record is used as a hash key changes its hash.
            Return Me.ReportNo.GetHashCode Xor
                Me.Name.GetHashCode Xor
                Me.System.GetHashCode Xor
                Me.Customer.GetHashCode Xor
                Me.TestStartDate.GetHashCode Xor
                Me.TestFinalDate.GetHashCode Xor
                Me.FilePath.GetHashCode Xor
                Me.ClientID.GetHashCode Xor
                Me.TesterID.GetHashCode Xor
                Me.Comment.GetHashCode Xor
                Me.Proposal.GetHashCode
        End Function

        Public Shared Operator =(x As Project, y As Project) As Boolean
            ' Nothing equals only Nothing; otherwise the typed Equals decides, and it returns
            ' False for a Nothing right operand.
            If Object.ReferenceEquals(x, Nothing) Then
                Return Object.ReferenceEquals(y, Nothing)
            Else
                Return x.Equals(y)
            End If
        End Operator
        Public Shared Operator <>(x As Project, y As Project) As Boolean
            Return Not (x = y)
        End Operator

    End Class

End Namespace
