Namespace Entity
	''' <summary>
	''' Use and Zoom start at the values given in DefaultValue, so XmlSerializer leaves them out of
	''' the output while they are unchanged.
	''' </summary>
	Public Class ImageSetting
		Implements ICloneable, IEquatable(Of ImageSetting)

		<ComponentModel.DefaultValue(False)>
		Public Property Use As Boolean = False
		<ComponentModel.DefaultValue(0.0)>
		Public Property Zoom As Single = 0.0F

		Public Function Clone() As ImageSetting
			Return DirectCast(DirectCast(Me, ICloneable).Clone(), ImageSetting)
		End Function

		Private Function CloneableClone() As Object Implements ICloneable.Clone
			' Copies both values into a new instance.
			Return New ImageSetting() With {._Use = Me._Use, .Zoom = Me.Zoom}
		End Function

		''' <summary>この [imageSetting] 現在のインスタンスが指定されたオブジェクトと等しいかどうかを示す値を返します。</summary>
		''' <param name="obj">等しいかどうかをテストするオブジェクト。 </param>
		''' <returns>指定されたオブジェクトが等しい場合は true。それ以外の場合は false。</returns>
		Public Overrides Function Equals(obj As Object) As Boolean
			Return If(TypeOf obj Is ImageSetting, Equals(DirectCast(obj, ImageSetting)), False)
		End Function


		''' <summary>この [ImageSetting] のインスタンスが指定された [ImageSetting] のインスタンスと等しいかどうかを示す値を返します。</summary>
		''' <param name="other">現在の [ImageSetting] と比較する [ImageSetting] のインスタンス。</param>
		''' <returns>指定された [ImageSetting] のインスタンスが現在の [ImageSetting] と等しい場合は true。それ以外の場合は false。</returns>
		Public Overloads Function Equals(other As ImageSetting) As Boolean Implements IEquatable(Of ImageSetting).Equals
			Return If(other Is Nothing, False, Me.Use = other.Use AndAlso Me.Zoom.Equals(other.Zoom))
		End Function

		''' <summary>[imageSetting] のインスタンスのハッシュ値を返します。</summary>
		''' <returns>このインスタンスのハッシュ コード。</returns>
		Public Overrides Function GetHashCode() As Integer
			Return Me._Use.GetHashCode() Xor Me.Zoom.GetHashCode()
		End Function
	End Class
End Namespace
