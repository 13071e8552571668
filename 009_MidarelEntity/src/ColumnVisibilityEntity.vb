' Records whether the column at a given Index is visible. Both CompareTo overloads order instances
' by Index alone, so sorting them yields column order. Equals, GetHashCode and the = and <>
' operators compare Index and Visible together. Two entries with the same Index but different
' Visible therefore compare as 0 yet are not equal. Clone delegates to the inherited ShallowClone.
Imports VALRIVIA.Framework

''' <summary>
''' カラムの表示状態を保持するクラスです。
''' </summary>
''' <remarks></remarks>
Public Class ColumnVisibilityEntity
    Inherits AbstractEntity
    Implements IComparable, IComparable(Of ColumnVisibilityEntity), IEquatable(Of ColumnVisibilityEntity)

#Region "Properties"

    ''' <summary>
    ''' インデックスを取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
	Public Property Index() As Integer

    ''' <summary>
    ''' 表示状態を示す値を取得または設定します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
	Public Property Visible() As Boolean

#End Region

#Region "Constructors"

    ''' <summary>
    ''' インスタンスを生成します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' インスタンスを生成します。
    ''' </summary>
    ''' <param name="index">インデックスを指定します。</param>
    ''' <param name="visible">表示状態を指定します。</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal index As Integer, ByVal visible As Boolean)
        Me.Index = index
        Me.Visible = visible
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' インスタンスを複製します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Clone() As ColumnVisibilityEntity
        ' Returns the inherited ShallowClone result as this type; no member is copied here by
        ' hand.
        Return MyBase.ShallowClone
    End Function

#End Region

    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        ' Rejects Nothing and any other type with ArgumentException before casting, so the typed
        ' overload never receives a foreign object.
        If obj Is Nothing OrElse TypeOf obj Is ColumnVisibilityEntity = False Then
            Throw New ArgumentException("obj")
        End If

        Return Me.CompareTo(DirectCast(obj, ColumnVisibilityEntity))
    End Function

    Public Function CompareTo(ByVal other As ColumnVisibilityEntity) As Integer Implements IComparable(Of ColumnVisibilityEntity).CompareTo
        If other Is Nothing Then
            Throw New ArgumentNullException("other")
        End If

        ' Ordering uses Index only and Visible plays no part, e.g. index 2 sorts before index 5
        ' whatever the visibility of either.
        Return Me.Index.CompareTo(other.Index)
    End Function

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If TypeOf obj Is ColumnVisibilityEntity = False Then
            Return False
        End If
        Return Me.Equals(DirectCast(obj, ColumnVisibilityEntity))
	End Function

    Public Overloads Function Equals(ByVal other As ColumnVisibilityEntity) As Boolean Implements IEquatable(Of ColumnVisibilityEntity).Equals
		If other Is Nothing Then
			Return False
		End If

		Return Me.Index.Equals(other.Index) And Me.Visible.Equals(other.Visible)
	End Function

	Public Overrides Function GetHashCode() As Integer
		' Int32 hashes to its own value and Boolean to 1 for True or 0 for False, so Index 5 with
		' Visible True gives 5 Xor 1 = 4.
		Return (Me.Index.GetHashCode() Xor Me.Visible.GetHashCode())
	End Function

	Public Shared Operator =(ByVal x As ColumnVisibilityEntity, ByVal y As ColumnVisibilityEntity) As Boolean
		' A Nothing left side equals only a Nothing right side; otherwise Equals decides,
		' returning False for a Nothing right side, and <> negates the result.
		If Object.ReferenceEquals(x, Nothing) Then
			Return Object.ReferenceEquals(y, Nothing)
		End If
		Return x.Equals(y)
	End Operator

	Public Shared Operator <>(ByVal x As ColumnVisibilityEntity, ByVal y As ColumnVisibilityEntity) As Boolean
		Return Not x = y
	End Operator

End Class
