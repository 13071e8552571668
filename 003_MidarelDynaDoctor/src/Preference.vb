''' <summary>
''' Holds the process-wide UI language code, which starts empty and rejects Nothing. IsJapanese is
''' true only for "ja" in any letter case, not for forms such as "ja-JP".
''' </summary>
Public Class Preference
	Private Shared _language As String = ""
	Public Shared Property Language() As String
		Get
			Return _language
		End Get
		Set(ByVal value As String)
			If value Is Nothing Then
				Throw New ArgumentNullException("value")
			End If
			_language = value
		End Set
	End Property
	Public Shared ReadOnly Property IsJapanese() As Boolean
		Get
			Return _language.Equals("ja", StringComparison.OrdinalIgnoreCase)
		End Get
	End Property
End Class
