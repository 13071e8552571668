' Keeps the active language identifier and a pending one, and applies the pending one only when
' Determine is called. XmlSerializer writes only Current; Candidate is ignored there.
Namespace Entity
	Public Class LanguageSetting
		Implements IEquatable(Of LanguageSetting)

		''' <summary>現在選択している言語識別子を取得します。</summary>
		<ComponentModel.DefaultValue("")>
		<Xml.Serialization.XmlAttribute()>
		Public Property Current As String
			Get
				Return Me._current
			End Get
			Set
				' Null, empty and blank values are rejected, so once Current is set it is never
				' blank; only the initial field value "" is empty.
				If (Value Is Nothing OrElse Value.Trim.Equals("")) Then
					Throw New ArgumentException("空文字を言語識別子に指定できません。", "value")
				End If

				Me._current = Value
			End Set
		End Property
		Private _current As String = ""

		''' <summary>変更予定の言語識別子を取得します。</summary>
		<Xml.Serialization.XmlIgnore()>
		Public Property Candidate As String
			Get
				Return Me._candidate
			End Get
			Set
				If (Value Is Nothing OrElse Value.Trim.Equals("")) Then
					Throw New ArgumentException("空文字を言語識別子に指定できません。", "value")
				End If

				Me._candidate = Value
			End Set
		End Property
		Private _candidate As String = ""

		''' <summary>利用できる言語が存在しているか判定します。</summary>
		''' <returns>存在していれば true、そうでなければ false。</returns>
		Public Function IsAvailable() As Boolean
			Return Not String.IsNullOrEmpty(Me.Current) AndAlso Not String.Equals(Me.Current.Trim(), "")
		End Function

		''' <summary>変更が予定されているか判定します。</summary>
		''' <returns>予定されていれば true、そうでなければ false。</returns>
		Public Function IsPending() As Boolean
			' A Candidate of "" means nothing is pending. A Candidate equal to Current, compared
			' ordinally, also means nothing is pending.
			Return (Not Me.Candidate.Equals("")) AndAlso (Not String.Equals(Me.Current, Me.Candidate))
		End Function

		''' <summary>
		''' 確定します。
		''' </summary>
		Public Sub Determine()
			If Me.IsPending Then
				Me.Current = Me.Candidate
			End If

			' The field is cleared directly because the Candidate setter rejects "". This runs
			' whether or not a change was applied.
			Me._candidate = ""
		End Sub

		Public Overrides Function Equals(obj As Object) As Boolean
			Return Equals(TryCast(obj, LanguageSetting))
		End Function

		Public Overloads Function Equals(other As LanguageSetting) As Boolean Implements IEquatable(Of LanguageSetting).Equals
			' Both identifiers are compared ordinally and with case, so "ja" and "JA" differ.
			Return If(other Is Nothing, False, Me.Current.Equals(other.Current) AndAlso Me.Candidate.Equals(other.Candidate))
		End Function

		Public Overrides Function GetHashCode() As Integer
			Return Me.Current.GetHashCode() Xor Me.Candidate.GetHashCode()
		End Function

		Public Shared Operator =(x As LanguageSetting, y As LanguageSetting) As Boolean
			' Two Nothing references are equal; Nothing and an instance are not.
			Return If(Object.ReferenceEquals(x, Nothing), Object.ReferenceEquals(y, Nothing), x.Equals(y))
		End Operator

		Public Shared Operator <>(x As LanguageSetting, y As LanguageSetting) As Boolean
			Return Not (x = y)
		End Operator
	End Class
End Namespace
