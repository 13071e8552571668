' Describes one radio button choice: its label, a minimum and a maximum handed to SetRange, and
' whether it starts checked. Ordering and equality use different fields. CompareTo looks only at
' Minimum and then Maximum, while Equals, GetHashCode and the operators compare all four
' properties. So two items with the same range but different labels sort as equal (CompareTo
' returns 0) yet are not Equal.
Namespace UI.Forms.Control
    ''' <summary>
    ''' ラジオボタンの範囲に関する情報を表現するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class RangeItem
        Inherits VALRIVIA.Framework.AbstractEntity
        Implements IComparable, IComparable(Of RangeItem), IEquatable(Of RangeItem)

        ''' <summary>
        ''' Starts as Nothing; Equals and GetHashCode call methods on it, so it needs a value before
        ''' either of them is used.
        ''' </summary>
        Dim _Contents As String
        Dim _Minimum As Integer
        Dim _Maximum As Integer
        ''' <summary>
        ''' RangeControl copies this into the button's Checked when it builds the list, so it
        ''' decides which range is applied first.
        ''' </summary>
        Dim _IsDefault As Boolean

        ''' <summary>
        ''' ラジオボタンの内容
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Contents() As String
            Get
                Return _Contents
            End Get
            Set(ByVal value As String)
                _Contents = value
            End Set
        End Property

        ''' <summary>
        ''' ラジオボタンに設定する最小値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Minimum() As Integer
            Get
                Return _Minimum
            End Get
            Set(ByVal value As Integer)
                _Minimum = value
            End Set
        End Property

        ''' <summary>
        ''' ラジオボタンに設定する最大値
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Maximum() As Integer
            Get
                Return _Maximum
            End Get
            Set(ByVal value As Integer)
                _Maximum = value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトの項目かどうか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property IsDefault() As Boolean
            Get
                Return _IsDefault
            End Get
            Set(ByVal value As Boolean)
                _IsDefault = value
            End Set
        End Property
        Public Sub New()

        End Sub

#Region "Implements System.IComparable"

        ''' <summary>
        ''' Implements System.IComparable.CompareTo
        ''' </summary>
        ''' <param name="obj">比較オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
            If Not TypeOf obj Is RangeItem Then
                ' TypeOf fails for Nothing too, so a Nothing argument here raises
                ' ArgumentException rather than the ArgumentNullException of the typed overload.
                Throw New ArgumentException("obj")
            End If

            Return CompareTo(CType(obj, RangeItem))
        End Function

        Public Function CompareTo(ByVal other As RangeItem) As Integer Implements System.IComparable(Of RangeItem).CompareTo
            If other Is Nothing Then
                Throw New ArgumentNullException("other")
            End If

            ' Example: (10, 100) against (10, 200) ties on Minimum 10, then Maximum gives 100 <
            ' 200, a negative result; (5, 900) sorts before (10, 100) because Minimum decides
            ' first.
            Dim n As Integer = Me.Minimum.CompareTo(other.Minimum)

            If n = 0 Then
                n = Me.Maximum.CompareTo(other.Maximum)
            End If

            Return n
        End Function

#End Region

#Region "Implements System.IEquatable"

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            ' Nothing and other types give False here, unlike CompareTo, which throws for them.
            If Not TypeOf obj Is RangeItem Then
                Return False
            End If

            Return Equals(CType(obj, RangeItem))
        End Function

        Public Overloads Function Equals(ByVal other As RangeItem) As Boolean Implements System.IEquatable(Of RangeItem).Equals
            If other Is Nothing Then
                Return False
            End If

            ' String.Equals is ordinal and case-sensitive, so labels that differ only in case make
            ' items unequal.
            Return Me.Contents.Equals(other.Contents) And Me.Minimum.Equals(other.Minimum) And Me.Maximum.Equals(other.Maximum) And Me.IsDefault.Equals(other.IsDefault)
        End Function

        Public Overrides Function GetHashCode() As Integer
            ' Uses the same four fields as Equals, so items that are equal get equal hashes.
            Return Contents.GetHashCode Xor Minimum.GetHashCode Xor Maximum.GetHashCode Xor IsDefault.GetHashCode
        End Function

        Public Shared Operator =(ByVal x As RangeItem, ByVal y As RangeItem) As Boolean
            ' Nothing = Nothing is True; Nothing on only one side is False; otherwise the typed
            ' Equals decides.
            If System.Object.ReferenceEquals(x, Nothing) Then
                Return System.Object.ReferenceEquals(y, Nothing)
            End If

            Return x.Equals(y)
        End Operator

        Public Shared Operator <>(ByVal x As RangeItem, ByVal y As RangeItem) As Boolean
            Return Not (x = y)
        End Operator

#End Region

    End Class
End Namespace
