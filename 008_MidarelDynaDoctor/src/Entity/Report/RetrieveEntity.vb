Imports VALRIVIA.Framework


Namespace Entity.Report
	''' <summary>座標を表します。</summary>
	Public Class [ItemPosition]
		Implements ICloneable, IEquatable(Of ItemPosition)


		''' <summary>表のセルを示す列名を取得します。</summary>
		<Xml.Serialization.XmlAttribute()> _
		<ComponentModel.DefaultValue("")> _
		Public Property [Column] As String = Nothing

		''' <summary>表のセルを示す行名を取得します。</summary>
		<Xml.Serialization.XmlAttribute()> _
		<ComponentModel.DefaultValue("")> _
		Public Property [Row] As String = Nothing


		''' <summary>空の座標であるか判定します。</summary>
		Public Function IsEmpty() As Boolean
			' A position counts as empty when either name is null or empty, so a usable cell needs
			' both a column and a row.
			Return String.IsNullOrEmpty([Column]) OrElse String.IsNullOrEmpty([Row])
		End Function


		''' <summary>このインスタンスのコピーを作成します。</summary>
		Public Function Clone() As ItemPosition
			' Goes through the ICloneable implementation so both Clone entry points build the copy
			' the same way.
			Return DirectCast(DirectCast(Me, ICloneable).Clone(), ItemPosition)
		End Function

		Private Function CloneableClone() As Object Implements ICloneable.Clone
			' Both names are strings, so changing a name on the copy leaves this instance
			' unchanged.
			Return New ItemPosition() With {
				.[Column] = [Column],
				.[Row] = [Row]
			 }
		End Function

		''' <summary>この [ItemPosition] インスタンスが指定したオブジェクトと等しいかどうかを判断します。</summary>
		''' <param name="obj">比較対象のオブジェクト。 </param>
		''' <returns>このインスタンスが指定した [System.Object][System.Object] と等しい場合は true。それ以外の場合は false。</returns>
		Public Overrides Function Equals(obj As Object) As Boolean
			Return If(TypeOf obj Is ItemPosition, Equals(DirectCast(obj, ItemPosition)), False)
		End Function

		''' <summary>この [ItemPosition] インスタンスが指定した [ItemPosition] インスタンスと等しいかどうかを判断します。</summary>
		''' <param name="other">比較対象の [ItemPosition] インスタンス。</param>
		Public Overloads Function Equals(other As ItemPosition) As Boolean Implements IEquatable(Of ItemPosition).Equals
			Return If(other Is Nothing, False, String.Equals([Column], other.[Column]) AndAlso String.Equals([Row], other.[Row]))
		End Function

		''' <summary>この [ItemPosition] のハッシュ値を取得します。</summary>
		''' <returns>この [ItemPosition] インスタンスのハッシュ値。 </returns>
		Public Overrides Function GetHashCode() As Integer
			' A name left at Nothing is hashed as an empty string.
			Return If([Column], String.Empty).GetHashCode() Xor If([Row], String.Empty).GetHashCode()
		End Function

	End Class

	''' <summary>製造用ログの設定</summary>
	Public Class ManufactureSetting
		Implements ICloneable, IEquatable(Of ManufactureSetting)


		<ComponentModel.DefaultValue("")>
		Public Property Key As String = String.Empty

		<Xml.Serialization.XmlArrayItem(GetType(String))>
		Public ReadOnly Property Parameter As New List(Of String)


		'''<summary>このインスタンスのコピーを作成します。</summary>
		Public Function Clone() As ManufactureSetting
			Return DirectCast(DirectCast(Me, ICloneable).Clone(), ManufactureSetting)
		End Function

		Private Function CloneableClone() As Object Implements ICloneable.Clone
			Dim clone = New ManufactureSetting() With {
				.Key = Me.Key
			}
			' Parameter has no setter, so the copy's own list is filled rather than replaced. The
			' copy gets the same strings in a separate list, so adding to one list does not change
			' the other.
			clone.Parameter.AddRange(Me._parameter)
			Return clone
		End Function

		''' <summary>この [ManufactureSetting] インスタンスが指定したオブジェクトと等しいかどうかを判断します。</summary>
		''' <param name="obj">比較対象のオブジェクト。 </param>
		''' <returns>このインスタンスが指定した [System.Object][System.Object] と等しい場合は true。それ以外の場合は false。</returns>
		Public Overrides Function Equals(obj As Object) As Boolean
			Return If(TypeOf obj Is ManufactureSetting, Equals(DirectCast(obj, ManufactureSetting)), False)
		End Function

		''' <summary>この [ManufactureSetting] インスタンスが指定した [ManufactureSetting] インスタンスと等しいかどうかを判断します。</summary>
		''' <param name="other">比較対象の [ManufactureSetting] インスタンス。</param>
		Public Overloads Function Equals(other As ManufactureSetting) As Boolean Implements IEquatable(Of ManufactureSetting).Equals
			Return If(other Is Nothing, False, String.Equals(Key, other.Key) AndAlso Parameter.SequenceEqual(other.Parameter))
		End Function

		''' <summary>この [ManufactureSetting] のハッシュ値を取得します。</summary>
		''' <returns>この [ManufactureSetting] インスタンスのハッシュ値。 </returns>
		Public Overrides Function GetHashCode() As Integer
			Return Key.GetHashCode() Xor Parameter.Count
		End Function
	End Class
End Namespace
