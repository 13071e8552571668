Namespace Entity
    ''' <summary>
    ''' グラフの軸の設定を表します。
    ''' </summary>
    Public Class AxisEntity

        ''' <summary>
        ''' Defaults are an automatic range, one division (so ScaleInterval spans the whole range)
        ''' and an empty format instead of Nothing.
        ''' </summary>
        Public Sub New()
            Me.AutoMatic = True
            Me.DivideCount = 1
            Me.DateTimeFormat = String.Empty
        End Sub

        ''' <summary>範囲を自動で決めるか？</summary>
        Public Property AutoMatic As Boolean
        Public Property Minimum As Double
        Public Property Maximum As Double
        ''' <summary>スクロールできる範囲の最小値</summary>
        Public Property ValidMinimum As Double
        ''' <summary>スクロールできる範囲の最大値</summary>
        Public Property ValidMaximum As Double
        ''' <summary>目盛りの分割数</summary>
        Public Property DivideCount As Integer
        ''' <summary>時間軸の書式</summary>
        Public Property DateTimeFormat As String
        ''' <summary>時間軸の目盛り単位</summary>
        Public Property DateTimeStep As DateTimeSteps

        ''' <summary>
        ''' 目盛りの間隔（範囲を分割数で割って切り捨てた値、分割なしは 0）。AxisEditor と同じ計算です。
        ''' </summary>
        Public ReadOnly Property ScaleInterval As Integer
            Get
                ' Zero divisions means no scale, and this early return keeps the division below
                ' from running with a zero divisor.
                If Me.DivideCount = 0 Then Return 0
                ' For example Minimum 0, Maximum 100 and DivideCount 3 give 33.33…, which the
                ' rounding down turns into 33.
                Return CInt(VALRIVIA.Framework.Util.NumberUtils.RoundDown((Me.Maximum - Me.Minimum) / Me.DivideCount, 0))
            End Get
        End Property
    End Class
End Namespace
