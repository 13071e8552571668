' Holds refrigerant result values and lets callers read or write each one by a text key through
' the IStatus methods, so generic code can fill it without knowing the property names. Keys match
' case-insensitively. ResultNo uses -1 as its empty value, which both the constructor and Clear
' set.
Namespace Entity
    Public Class RefrigerantStatus
        Inherits VALRIVIA.Framework.AbstractEntity
        Implements IStatus

        Public Property LiquidLevel As Double

        Public Property ShortageRate As Double

        Public Property Additional As Double

        Public Property IsUseRevise As Boolean

        Public Property ReviseCoefficient As Double

        Public Property ResultNo As Integer

        ''' <summary>
        ''' Starts ResultNo at -1, the same value Clear resets to, so a new instance and a cleared
        ''' one look alike.
        ''' </summary>
        Public Sub New()
            Me.ResultNo = -1
        End Sub

        Public Sub Clear() Implements IStatus.Clear
            Me._LiquidLevel = 0
            Me._ShortageRate = 0
            Me._Additional = 0
            Me._IsUseRevise = False
            Me._ReviseCoefficient = 0
            Me._ResultNo = -1
        End Sub

        ''' <summary>
        ''' Unknown keys return Nothing instead of throwing, and the numbers and the flag come back
        ''' boxed.
        ''' </summary>
        Public Function GetValue(ByVal name As String) As Object Implements IStatus.GetValue
            Select Case name.ToLower
                Case "liquidlevel"
                    Return Me.LiquidLevel
                Case "shortagerate"
                    Return Me.ShortageRate
                Case "additional"
                    Return Me.Additional
                Case "isuserevise"
                    Return Me.IsUseRevise
                Case "revisecoefficient"
                    Return Me.ReviseCoefficient
                Case "resultno"
                    Return Me.ResultNo
                Case Else
                    Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' Unknown keys are ignored. IsUseRevise becomes True only when the value converts to
        ''' integer 1, so 1 or True set it while 0, 2 or Nothing clear it. A value Convert cannot
        ''' handle throws.
        ''' </summary>
        Public Sub SetValue(ByVal name As String, ByVal value As Object) Implements IStatus.SetValue
            Select Case name.ToLower
                Case "liquidlevel"
                    Me.LiquidLevel = Convert.ToDouble(value)
                Case "shortagerate"
                    Me.ShortageRate = Convert.ToDouble(value)
                Case "additional"
                    Me.Additional = Convert.ToDouble(value)
                Case "isuserevise"
                    Me.IsUseRevise = (Convert.ToInt32(value) = 1)
                Case "revisecoefficient"
                    Me.ReviseCoefficient = Convert.ToDouble(value)
                Case "resultno"
                    Me.ResultNo = Convert.ToInt32(value)
            End Select
        End Sub
    End Class
End Namespace
