' Turns search settings into the WHERE part of a report query. Record numbers take priority: if
' either StartNo or FinalNo is positive, only a number filter is written and the project, date and
' customer conditions are ignored. Otherwise each used condition is appended, joined by AND or OR
' from its own Method. Placeholders are filled in last, with text values quote-doubled.
Imports System.Text

Namespace Table
    ''' <summary>
    ''' 查询条件类。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class SearchConditionEntity
        Inherits VALRIVIA.Framework.AbstractEntity
        Implements Database.IQueryable

        ''' <summary>
        ''' 查询条件模式。
        ''' </summary>
        ''' <remarks></remarks>
        Private _Condition As SearchConditionTypes
        Public Property Condition() As SearchConditionTypes
            Get
                Return _Condition
            End Get
            Set(ByVal value As SearchConditionTypes)
                _Condition = value
            End Set
        End Property

        ''' <summary>
        ''' 起始试验记录编号。
        ''' </summary>
        ''' <remarks></remarks>
        Private _StartNo As Integer = 0
        Public Property StartNo() As Integer
            Get
                Return _StartNo
            End Get
            Set(ByVal value As Integer)
                _StartNo = value
            End Set
        End Property

        ''' <summary>
        ''' 终止试验记录编号。
        ''' </summary>
        ''' <remarks></remarks>
        Private _FinalNo As Integer = 0
        Public Property FinalNo() As Integer
            Get
                Return _FinalNo
            End Get
            Set(ByVal value As Integer)
                _FinalNo = value
            End Set
        End Property

        ''' <summary>
        ''' 注册证编号。
        ''' </summary>
        ''' <remarks></remarks>
        Private _Project As New SearchConditionItem
        ''' <summary>
        ''' Each condition item starts as a new instance, so ToQuery can read its Use flag without a
        ''' Nothing check.
        ''' </summary>
        Public Property Project() As SearchConditionItem
            Get
                Return _Project
            End Get
            Set(ByVal value As SearchConditionItem)
                _Project = value
            End Set
        End Property

        ''' <summary>
        ''' 试验日期。
        ''' </summary>
        ''' <remarks></remarks>
        Private _TestDate As New SearchConditionItem
        Public Property TestDate() As SearchConditionItem
            Get
                Return _TestDate
            End Get
            Set(ByVal value As SearchConditionItem)
                _TestDate = value
            End Set
        End Property

        ''' <summary>
        ''' 客户。
        ''' </summary>
        ''' <remarks></remarks>
        Private _Customer As New SearchConditionItem
        Public Property Customer() As SearchConditionItem
            Get
                Return _Customer
            End Get
            Set(ByVal value As SearchConditionItem)
                _Customer = value
            End Set
        End Property

        ''' <summary>
        ''' Sets both numbers to 0, which ToQuery reads as no number filter.
        ''' </summary>
        Public Sub New()
            StartNo = 0
            FinalNo = 0
        End Sub

#Region "继承IQueryable接口"

        ''' <summary>
        ''' 查询SQL语句。
        ''' </summary>
        ''' <returns>数据库查询语句。</returns>
        ''' <remarks></remarks>
        Public Function ToQuery() As String Implements Database.IQueryable.ToQuery
            Dim builder As New StringBuilder

            ' Both numbers positive gives a range; for StartNo 5 and FinalNo 9 the text becomes No
            ' BETWEEN '5' AND '9'.
            If _StartNo > 0 AndAlso _FinalNo > 0 Then
                builder.AppendLine("WHERE")
                builder.AppendLine("    No BETWEEN '@StartNo' AND '@FinalNo'")
            ElseIf _StartNo > 0 Then
                builder.AppendLine("WHERE")
                builder.AppendLine("    No = '@StartNo'")
            ElseIf _FinalNo > 0 Then
                builder.AppendLine("WHERE")
                builder.AppendLine("    No = '@FinalNo'")
            Else
                If _Project.Use Then
                    builder.AppendLine("WHERE")
                    builder.AppendLine("    Project = '@ProjectName'")
                End If
                ' A date filter needs Use and at least one date not equal to Nothing, which for
                ' DateTime is DateTime.MinValue. A used item with neither date set adds nothing.
                Dim useTestDate As Boolean = _TestDate.Use AndAlso (_TestDate.StartDate <> Nothing OrElse _TestDate.FinalDate <> Nothing)
                If useTestDate Then
                    ' The first condition written opens with WHERE, and later ones are joined by
                    ' the Method of the item being added, so the joiner between project and date
                    ' comes from TestDate.
                    If Not _Project.Use Then
                        builder.AppendLine("WHERE")
                    Else
                        builder.AppendLine(If(_TestDate.Method = SearchMethods.And_, " AND", " OR"))
                    End If
                    ' With both dates, the test period must lie within the range; with one date,
                    ' that side must match it exactly.
                    If _TestDate.StartDate <> Nothing AndAlso _TestDate.FinalDate <> Nothing Then
                        builder.AppendLine("    TestStartDate >= '@StartDate' AND TestFinalDate <= '@FinalDate'")
                    ElseIf _TestDate.StartDate <> Nothing Then
                        builder.AppendLine("    TestStartDate = '@StartDate'")
                    ElseIf _TestDate.FinalDate <> Nothing Then
                        builder.AppendLine("    TestFinalDate = '@FinalDate'")
                    End If
                End If
                If _Customer.Use Then
                    ' WHERE is needed only if neither earlier condition was written.
                    If Not _Project.Use AndAlso Not useTestDate Then
                        builder.AppendLine("WHERE")
                    Else
                        builder.AppendLine(If(_Customer.Method = SearchMethods.And_, " AND", " OR"))
                    End If
                    builder.AppendLine("    Customer = '@CustomerName'")
                End If
            End If

            ' Replacing after the whole text is built fills each placeholder wherever it appeared,
            ' and placeholders that were never written are simply not found. @StartNo is not a
            ' prefix of @StartDate, so the order of these calls does not matter.
            builder = builder.Replace("@StartNo", _StartNo.ToString)
            builder = builder.Replace("@FinalNo", _FinalNo.ToString)
            ' A Nothing name becomes empty text, and each single quote is doubled so the name
            ' cannot close the quoted SQL literal early; for example, a'b becomes a''b.
            builder = builder.Replace("@ProjectName", If(_Project.Name, String.Empty).Replace("'", "''"))
            ' Dates are written as DateTime.ToBinary numbers in text form, so the comparison is
            ' against that encoding, not a formatted date. The Kind is dropped first, as the
            ' report stores them, so a local and an unspecified date of one time give one number.
            builder = builder.Replace("@StartDate", DateTime.SpecifyKind(_TestDate.StartDate, DateTimeKind.Unspecified).ToBinary.ToString)
            builder = builder.Replace("@FinalDate", DateTime.SpecifyKind(_TestDate.FinalDate, DateTimeKind.Unspecified).ToBinary.ToString)
            builder = builder.Replace("@CustomerName", If(_Customer.Name, String.Empty).Replace("'", "''"))

            ' With no condition set the result is an empty string, meaning no WHERE clause.
            Return builder.ToString
        End Function

#End Region

    End Class
End Namespace
