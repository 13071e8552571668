Imports VALRIVIA.Framework.Collections
Imports VALRIVIA.Framework

Namespace Entity
	''' <summary>データセットを表します。</summary>
	<Xml.Serialization.XmlInclude(GetType(RetrieveEntity))>
	Public Class RetrieveCollection
		Inherits GenericCollection(Of RetrieveEntity)
		Implements IEquatable(Of RetrieveCollection)


		''' <summary>指定したオブジェクトがこのインスタンスと等しいか判断します。</summary>
		''' <param name="obj">比較対象のオブジェクト。</param>
		''' <returns>同じとみなされる場合は true</returns>
		Public Overrides Function Equals(obj As Object) As Boolean
			Return If(TypeOf obj Is RetrieveCollection, Equals(DirectCast(obj, RetrieveCollection)), False)
		End Function

		''' <summary>指定した [RetrieveCollection] インスタンスがこのインスタンスと等しいか判断します。</summary>
		''' <param name="other">比較する [RetrieveCollection]。</param>
		''' <returns>同じとみなされる場合は true。その他の場合は false。</returns>
		Public Overloads Function Equals(other As RetrieveCollection) As Boolean Implements IEquatable(Of RetrieveCollection).Equals
			If other Is Nothing Then Return False
			Return Me.HasSameItems(other)
		End Function

		''' <summary>このインスタンスのハッシュ値を取得します。</summary>
		''' <returns>このインスタンスのハッシュ値</returns>
		Public Overrides Function GetHashCode() As Integer
			' Starting from 0 means an empty collection hashes to 0. XOR gives the same result in
			' any item order, so [a, b] and [b, a] hash alike, and Equals likewise ignores item
			' order.
			Dim hash As Integer = 0

			For Each item As RetrieveEntity In Me
				hash = hash Xor item.GetHashCode()
			Next

			Return hash
		End Function

	End Class

	''' <summary>
	''' One retrieved value, with its data name, order number and save position as column and row
	''' numbers.
	''' </summary>
	Public Class RetrieveEntity
		Inherits AbstractEntity
		Implements IComparable, IComparable(Of RetrieveEntity), IEquatable(Of RetrieveEntity)

		''' <summary>データ名称を取得または設定します。</summary>
		Public Property Section As String

		''' <summary>データの順番を取得または設定します。</summary>
		Public Property No As Integer

		''' <summary>保存位置の列番号を取得または設定します。</summary>
		Public Property [Column] As Integer

		''' <summary>保存位置の行番号を取得または設定します。</summary>
		Public Property Row As Integer

		''' <summary>データを取得または設定します。</summary>
		Public Property Value As Double


		''' <summary>[RetrieveEntity] の新しいインスタンスを初期化します。</summary>
		Public Sub New()
		End Sub


		''' <summary>このエントリの複製を作成します。</summary>
		Public Overloads Function Clone() As RetrieveEntity
			Return DirectCast(MyBase.ShallowClone(), RetrieveEntity)
		End Function

		Public Overloads Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
			' Any argument that is not a RetrieveEntity throws ArgumentException, and that
			' includes Nothing.
			If TypeOf obj IsNot RetrieveEntity Then
				Throw New ArgumentException("obj")
			End If

			Return CompareTo(DirectCast(obj, RetrieveEntity))
		End Function

		Public Overloads Function CompareTo(other As RetrieveEntity) As Integer Implements IComparable(Of RetrieveEntity).CompareTo
			' Nothing throws instead of being sorted to one end.
			If other Is Nothing Then
				Throw New ArgumentNullException("other")
			End If

			Dim result As Integer

			Return result
		End Function

		''' <summary>このインスタンスが指定されたオブジェクトと等しいかどうか判断します。</summary>
		''' <param name="obj">比較するオブジェクト。</param>
		''' <returns>等しい時に true。それ以外は false。</returns>
		Public Overrides Function Equals(obj As Object) As Boolean
			Return If(TypeOf obj Is RetrieveEntity, Equals(DirectCast(obj, RetrieveEntity)), False)
		End Function

		''' <summary>このインスタンスが指定された [RetrieveEntity] と等しいかどうか判断します。</summary>
		''' <param name="other">比較する [RetrieveEntity]。</param>
		''' <returns>等しい時に true。それ以外は false。</returns>
		Public Overloads Function Equals(other As RetrieveEntity) As Boolean Implements IEquatable(Of RetrieveEntity).Equals
			Return If(other Is Nothing, False, String.Equals(Section, other.Section) AndAlso No = other.No AndAlso [Column] = other.[Column] AndAlso Row = other.Row AndAlso Value.Equals(other.Value))
		End Function

		''' <summary>このインスタンスのハッシュ値を返します。</summary>
		''' <returns>このインスタンスのハッシュ値</returns>
		Public Overrides Function GetHashCode() As Integer
			' A Nothing Section hashes as an empty string.
			Return If(Section, String.Empty).GetHashCode() Xor No.GetHashCode() Xor [Column].GetHashCode() Xor Row.GetHashCode() Xor Value.GetHashCode()
		End Function

		Public Shared Operator =(x As RetrieveEntity, y As RetrieveEntity) As Boolean
			' Two Nothing operands are equal. When only x is Nothing the result is False without
			' calling Equals on Nothing, and when only y is Nothing Equals returns False.
			Return If(Object.ReferenceEquals(x, Nothing), Object.ReferenceEquals(y, Nothing), x.Equals(y))
		End Operator

		Public Shared Operator <>(x As RetrieveEntity, y As RetrieveEntity) As Boolean
			Return Not (x = y)
		End Operator
	End Class
End Namespace
