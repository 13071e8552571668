' Text box that accepts only digits, plus an optional leading minus when EnableNegative is set.
' OnKeyPress filters typed keys, and the minus key there toggles the sign of the whole text
' instead of being inserted. WndProc checks pastes before the base control carries them out. The
' constructor disables IME input, and ImeMode is shadowed so it cannot be changed.
Imports System.Security.Permissions
Imports System.Text.RegularExpressions
Imports VALRIVIA.Framework.UI.Forms.Control

Namespace UI.Forms.Control
Public Class NumericTextBox
    Inherits BasicTextBox

    ' 貼り付け時のイベントコード   参考 https://windowssdk.msdn.microsoft.com/ja-jp/library/windows/desktop/ms646361.aspx
    Private WM_PASTE As Integer = &H302

    ' IME状態
    <System.ComponentModel.Browsable(False)> _
    Private Shadows Property ImeMode() As System.Windows.Forms.ImeMode
        Get
            ' Always reports Disable, and the setter ignores any value.
            Return Windows.Forms.ImeMode.Disable
        End Get
        Set(value As System.Windows.Forms.ImeMode)
            ' 何もしない(IMEを無効)
        End Set
    End Property

    ' 負数入力を許可するかどうか
    <System.ComponentModel.Description("負数の入力を許可するかどうか を指定します。")>
    <System.ComponentModel.DefaultValueAttribute(False)>
    Public Property EnableNegative() As Boolean = False

    Public Sub New()
        MyBase.New()

        ' IME状態を制御
        MyBase.ImeMode = Windows.Forms.ImeMode.Disable

    End Sub
    Protected Overrides Sub OnKeyPress(e As System.Windows.Forms.KeyPressEventArgs)
        MyBase.OnKeyPress(e)

        ' Handled is true for every character except digits and backspace, so the base control
        ' never inserts a minus itself.
        e.Handled = ((e.KeyChar < "0"c OrElse e.KeyChar > "9"c) And e.KeyChar <> vbBack)

        If EnableNegative AndAlso e.KeyChar = "-"c Then

            Dim p As Integer = MyBase.SelectionStart

            ' This toggles the sign: with the caret at 2 in "12", the text becomes "-12" with the
            ' caret at 3, and pressing minus again gives "12" with the caret at 2.
            If Me.Text.IndexOf("-", StringComparison.Ordinal) > -1 Then
                Me.Text = Me.Text.Replace("-", "")
                p -= 1
            Else
                Me.Text = "-" & Me.Text
                p += 1
            End If

            ' Max keeps the caret at 0 when it stood before a minus that was removed.
            MyBase.SelectionStart = System.Math.Max(p, 0)

        End If

    End Sub

    <SecurityPermission(SecurityAction.LinkDemand, Flags:=SecurityPermissionFlag.UnmanagedCode)> _
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' A paste goes through only when the clipboard text is all digits, with one leading minus
        ' if EnableNegative, and the resulting text has a minus only at the front. Otherwise the
        ' message is dropped and nothing is pasted. Non-text
        ' clipboard data is passed on unchecked.
        If m.Msg = WM_PASTE Then
            Dim clip As IDataObject = Clipboard.GetDataObject()
            If clip IsNot Nothing AndAlso clip.GetDataPresent(DataFormats.Text) Then
                Dim clipText = Convert.ToString(clip.GetData(DataFormats.Text))
                Dim pattern = If(EnableNegative, "^[-]?[0-9]+$", "^[0-9]+$")
                If Regex.IsMatch(clipText, pattern) = False Then
                    Return
                End If
                ' Builds the text as it would read once the paste replaces the selection; "-5"
                ' with the caret at 2 and "-3" pasted gives "-5-3", which the next check refuses.
                Dim result = Me.Text.Remove(Me.SelectionStart, Me.SelectionLength).Insert(Me.SelectionStart, clipText)
                If EnableNegative AndAlso result.LastIndexOf("-"c) > 0 Then
                    Return
                End If
            End If
        End If
        MyBase.WndProc(m)
    End Sub

End Class
End Namespace
