' Holds a unit's control state as flags and capacities, read and written by name through GetValue
' and SetValue. SystemControlStatus owns one FrequencyControlStatus for cooling, one for heating,
' and a JumperStatus. A name starting with Cooling, Heating or Jumper has that prefix cut off, and
' the rest is passed to the matching child. UpControl and DownControl are worked out on every
' read: the side with the larger capacity is chosen and its flags become 1 or 0. Clear resets the
' whole tree in place, so the child objects keep their identity.
Imports VALRIVIA.Framework

Namespace Entity
	''' <summary>容量制御の状態を表します。</summary>
	Public Class FrequencyControlStatus
		Inherits AbstractEntity
		Implements IStatus

		'**********************************************************************
		'*                        定数宣言                                    *
		'**********************************************************************
#Region " 定数宣言 "

		''' <summary>OverCorrection を表すプロパティ名</summary>
		Private Const OverCorrectionPropertyName As String = "OVERCORRECTION"
		''' <summary>ShortCorrection を表すプロパティ名</summary>
		Private Const ShortCorrectionPropertyName As String = "SHORTCORRECTION"
		''' <summary>ShortCorrectionHold を表すプロパティ名</summary>
		Private Const ShortCorrectionHoldName As String = "SHORTCORRECTIONHOLD"

#End Region

		Private _OverCorrection As Boolean
		Private _ShortCorrection As Boolean
		Private _ShortCorrectionHold As Boolean

		''' <summary>加重制御中か取得または設定します。</summary>
		Public Property OverCorrection As Boolean
			Get
				Return _OverCorrection
			End Get
			Set
				_OverCorrection = Value
			End Set
		End Property

		''' <summary>間引き制御中か取得または設定します。</summary>
		Public Property ShortCorrection As Boolean
			Get
				Return _ShortCorrection
			End Get
			Set
				_ShortCorrection = Value
			End Set
		End Property

		''' <summary>間引き制御保留中か取得または設定します。</summary>
		Public Property ShortCorrectionHold As Boolean
			Get
				Return _ShortCorrectionHold
			End Get
			Set
				_ShortCorrectionHold = Value
			End Set
		End Property


		''' <summary>このインスタンスが持つ値をクリアします。</summary>
		Public Sub Clear() Implements IStatus.Clear
			Me.OverCorrection = False
			Me.ShortCorrection = False
			Me.ShortCorrectionHold = False
		End Sub

		''' <summary>指定した名前のデータを取得します。</summary>
		''' <param name="name">取得するデータを示す名称。</param>
		Public Function GetValue(name As String) As Object Implements IStatus.GetValue
			' Matching ignores case because the name is upper-cased with the invariant culture
			' before it is compared with the upper-case constants, so "overCorrection" and
			' "OVERCORRECTION" both hit the first case. A name that is Nothing raises
			' NullReferenceException here rather than the ArgumentException below.
			Select Case name.ToUpperInvariant()
				Case OverCorrectionPropertyName
					Return Me.OverCorrection
				Case ShortCorrectionPropertyName
					Return Me.ShortCorrection
				Case ShortCorrectionHoldName
					Return Me.ShortCorrectionHold
				Case Else
					' Any other name ends here, including the empty string. A name such as
					' "CoolingXyz" passed through SystemControlStatus fails at this point.
					Throw New ArgumentException("該当するデータが見つかりません。", "name")
			End Select
		End Function

		''' <summary>指定した名前のデータを設定します。</summary>
		''' <param name="name">設定するデータを示す名称。</param>
		Public Sub SetValue(name As String, value As Object) Implements IStatus.SetValue
			Select Case name.ToUpperInvariant
				Case OverCorrectionPropertyName
					' Only an integer value of exactly 1 gives True; 0, 2 or -1 give False. A
					' Boolean True converts to 1, Nothing converts to 0, and text that is not a
					' number makes Convert.ToInt32 throw.
					Me.OverCorrection = Convert.ToInt32(value) = 1
				Case ShortCorrectionPropertyName
					Me.ShortCorrection = Convert.ToInt32(value) = 1
				Case ShortCorrectionHoldName
					Me.ShortCorrectionHold = Convert.ToInt32(value) = 1
				Case Else
					Throw New ArgumentException("該当するデータが見つかりません。", "name")
			End Select
		End Sub
	End Class

	''' <summary>システム制御の状態を表します。</summary>
	Public Class SystemControlStatus
		Inherits AbstractEntity
		Implements IStatus

		'**********************************************************************
		'*                        定数宣言                                    *
		'**********************************************************************
#Region " 定数宣言 "

		''' <summary>CoolingCapacity を表すプロパティ名</summary>
		Private Const CoolingCapacityPropertyName As String = "CoolingCapacity"
		''' <summary>HeatingCapacity を表すプロパティ名</summary>
		Private Const HeatingCapacityPropertyName As String = "HeatingCapacity"
		''' <summary>冷房容量制御データを示す名前接頭辞</summary>
		Private Const CoolingDataPrefix As String = "Cooling"
		''' <summary>暖房容量制御データを示す名前接頭辞</summary>
		Private Const HeatingDataPrefix As String = "Heating"
		''' <summary>ジャンパーデータを示す名前接頭辞</summary>
		Private Const JumperDataPrefix As String = "Jumper"
		''' <summary>冷房容量制御データ有効部分の開始インデックス</summary>
		Private Const CoolingDataStartIndex As Integer = 7
		''' <summary>暖房容量制御データ有効部分の開始インデックス</summary>
		Private Const HeatingDataStartIndex As Integer = 7
		''' <summary>ジャンパーデータ有効部分の開始インデックス</summary>
		Private Const JumperDataStartIndex As Integer = 6
		''' <summary>制御中の値</summary>
		Private Const ControlledValue As Integer = 1
		''' <summary>制御中でない値</summary>
		Private Const NotControlledValue As Integer = 0

#End Region

		Private _CoolingCapacity As Double
		Private _HeatingCapacity As Double
		''' <summary>
		''' Created once with the instance and exposed through read-only properties. Clear resets
		''' these objects in place instead of replacing them, so references that callers hold stay
		''' live.
		''' </summary>
		Private _coolingFrequencyControl As New FrequencyControlStatus
		Private _heatingFrequencyControl As New FrequencyControlStatus
		Private _jumper As New JumperStatus


		''' <summary>冷房容量を取得または設定します。</summary>
		Public Property CoolingCapacity As Double
			Get
				Return _CoolingCapacity
			End Get
			Set
				_CoolingCapacity = Value
			End Set
		End Property

		''' <summary>暖房容量を取得または設定します。</summary>
		Public Property HeatingCapacity As Double
			Get
				Return _HeatingCapacity
			End Get
			Set
				_HeatingCapacity = Value
			End Set
		End Property

		''' <summary>冷房容量制御状態を取得します。</summary>
		Public ReadOnly Property CoolingFrequencyControl As FrequencyControlStatus
			Get
				Return _coolingFrequencyControl
			End Get
		End Property

		''' <summary>暖房容量制御状態を取得します。</summary>
		Public ReadOnly Property HeatingFrequencyControl As FrequencyControlStatus
			Get
				Return _heatingFrequencyControl
			End Get
		End Property

		''' <summary>加重制御中か取得します。</summary>
		Public ReadOnly Property UpControl As Integer
			Get
				' Computed on every read and never stored; see CalculateUpControllValue for how
				' the side is chosen.
				Return Me.CalculateUpControllValue()
			End Get
		End Property

		''' <summary>間引き制御中か取得します。</summary>
		Public ReadOnly Property DownControl As Integer
			Get
				Return Me.CalculateDownControll()
			End Get
		End Property


		''' <summary>ジャンパースイッチの状態を取得します。</summary>
		Public ReadOnly Property Jumper As JumperStatus
			Get
				Return _jumper
			End Get
		End Property


		''' <summary>このインスタンスが持つ値をクリアします。</summary>
		Public Sub Clear() Implements IStatus.Clear
			Me.CoolingCapacity = 0
			Me.HeatingCapacity = 0
			' The children are cleared rather than replaced, so the read-only properties keep
			' pointing at the same instances.
			Me.CoolingFrequencyControl.Clear()
			Me.HeatingFrequencyControl.Clear()
			Me.Jumper.Clear()
		End Sub


		''' <summary>指定した名前のデータを取得します。</summary>
		''' <param name="name">取得するデータを示す名称。</param>
		Public Function GetValue(name As String) As Object Implements IStatus.GetValue
			' The exact names CoolingCapacity and HeatingCapacity are tested before the prefixes
			' because they also start with Cooling and Heating. If the order were swapped,
			' "CoolingCapacity" would be passed on as "Capacity" and the child would throw.
			If (name.Equals(CoolingCapacityPropertyName, StringComparison.InvariantCultureIgnoreCase)) Then
				Return Me.CoolingCapacity
			ElseIf (name.Equals(HeatingCapacityPropertyName, StringComparison.InvariantCultureIgnoreCase)) Then
				Return Me.HeatingCapacity
			ElseIf (name.StartsWith(CoolingDataPrefix, StringComparison.InvariantCultureIgnoreCase)) Then
				' ExtractCoolingDataName cuts off the seven prefix characters. For example,
				' "CoolingShortCorrection" becomes "ShortCorrection", which the child then matches
				' without regard to case.
				Return Me.CoolingFrequencyControl.GetValue(Me.ExtractCoolingDataName(name))
			ElseIf (name.StartsWith(HeatingDataPrefix, StringComparison.InvariantCultureIgnoreCase)) Then
				Return Me.HeatingFrequencyControl.GetValue(Me.ExtractHeatingDataName(name))
			ElseIf (name.StartsWith(JumperDataPrefix, StringComparison.CurrentCultureIgnoreCase)) Then
				' JumperDataStartIndex is 6, the length of "Jumper", so everything after the
				' prefix is handed to JumperStatus.
				Return Me.Jumper.GetValue(name.Substring(JumperDataStartIndex))
			Else
				Throw New ArgumentException("該当するデータが見つかりません。", "name")
			End If
		End Function

		''' <summary>指定した名前のデータを設定します。</summary>
		''' <param name="name">設定するデータを示す名称。</param>
		Public Sub SetValue(name As String, value As Object) Implements IStatus.SetValue
			If (name.Equals(CoolingCapacityPropertyName, StringComparison.InvariantCultureIgnoreCase)) Then
				Me.CoolingCapacity = Convert.ToDouble(value)
			ElseIf (name.Equals(HeatingCapacityPropertyName, StringComparison.InvariantCultureIgnoreCase)) Then
				Me.HeatingCapacity = Convert.ToDouble(value)
			ElseIf (name.StartsWith(CoolingDataPrefix, StringComparison.InvariantCultureIgnoreCase)) Then
				Me.CoolingFrequencyControl.SetValue(Me.ExtractCoolingDataName(name), value)
			ElseIf (name.StartsWith(HeatingDataPrefix, StringComparison.InvariantCultureIgnoreCase)) Then
				Me.HeatingFrequencyControl.SetValue(Me.ExtractHeatingDataName(name), value)
			ElseIf (name.StartsWith(JumperDataPrefix, StringComparison.InvariantCultureIgnoreCase)) Then
				Me.Jumper.SetValue(name.Substring(JumperDataStartIndex), value)
			Else
				Throw New ArgumentException("該当するデータが見つかりません。", "name")
			End If
		End Sub

		''' <summary>冷房容量制御状態名に残されている接頭辞分を取り除いて返します。</summary>
		''' <param name="baseName">接頭辞の残されている名称</param>
		''' <returns>接頭辞を取り除いた名称。</returns>
		Private Function ExtractCoolingDataName(baseName As String) As String
			' CoolingDataStartIndex is 7, the length of "Cooling", and the caller has already
			' checked the prefix. A name of just "Cooling" yields "", which the child rejects with
			' ArgumentException.
			Return baseName.Substring(CoolingDataStartIndex)
		End Function

		''' <summary>暖房容量制御状態名に残されている接頭辞分を取り除いて返します。</summary>
		''' <param name="baseName">接頭辞の残されている名称</param>
		''' <returns>接頭辞を取り除いた名称。</returns>
		Private Function ExtractHeatingDataName(baseName As String) As String
			Return baseName.Substring(HeatingDataStartIndex)
		End Function

		''' <summary>加重制御中を 01 で返します。</summary>
		''' <returns>制御中の時点であれば 1、そうでなければ 0。</returns>
		Private Function CalculateUpControllValue() As Integer
			' The side with the larger capacity decides, and a tie goes to cooling. With cooling
			' 3.5 and heating 5.0 the heating flags are read; after Clear both are 0, so cooling
			' is read.
			If (Me.CoolingCapacity >= Me.HeatingCapacity) Then
				Return CalculateUpControllValue(Me.CoolingFrequencyControl)
			Else
				Return CalculateUpControllValue(Me.HeatingFrequencyControl)
			End If
		End Function

		''' <summary>加重制御中を 01 で返します。</summary>
		''' <returns>制御中の時点であれば 1、そうでなければ 0。</returns>
		Private Function CalculateUpControllValue(frequencyControl As FrequencyControlStatus) As Integer
			' OverCorrection maps straight to ControlledValue (1) or NotControlledValue (0).
			Return If(frequencyControl.OverCorrection, ControlledValue, NotControlledValue)
		End Function

		''' <summary>間引き制御中を 01 で返します。</summary>
		''' <returns>制御中の時点であれば 1、そうでなければ 0。</returns>
		Private Function CalculateDownControll() As Integer
			If (Me.CoolingCapacity >= Me.HeatingCapacity) Then
				Return CalculateDownControll(Me.CoolingFrequencyControl)
			Else
				Return CalculateDownControll(Me.HeatingFrequencyControl)
			End If
		End Function

		''' <summary>間引き制御中を 01 で返します。</summary>
		''' <returns>制御中の時点であれば 1、そうでなければ 0。</returns>
		Private Function CalculateDownControll(frequencyControl As FrequencyControlStatus) As Integer
			' Thinning counts as active only while it is not on hold. ShortCorrection True with
			' ShortCorrectionHold True gives 0, and with the hold False it gives 1.
			Return If(frequencyControl.ShortCorrection AndAlso Not frequencyControl.ShortCorrectionHold, ControlledValue, NotControlledValue)
		End Function
	End Class
End Namespace
