Imports System.ComponentModel
Imports System.Drawing

Namespace Entity
    ''' <summary>
    ''' 線図の図形要素（線、図形、文字）を表します。
    ''' </summary>
    Public Class DesignEntity
        Implements ICloneable

        ''' <summary>
        ''' 図形の種類。値はキャンバスのオブジェクト種別としてそのまま渡されます。
        ''' </summary>
        Public Enum DesignType
            ''' <summary>
            ''' Each value is set explicitly, with a gap between 3 and 10, and is handed on as the
            ''' canvas object kind, so renumbering a member changes what the canvas receives.
            ''' </summary>
            Line = 1
            Rectangle = 2
            Ellipse = 3
            Text = 10
        End Enum

        Public Sub New()
            ' Every string starts empty rather than Nothing; Type, Rectangle, FontSize and
            ' LineStyle keep their zero defaults and Visible stays Nothing.
            Me.Key = String.Empty
            Me.Group = String.Empty
            Me.Text = String.Empty
            Me.ForeColor = String.Empty
            Me.BackColor = String.Empty
            ' Matches DefaultValue(1) on LineSize: XmlSerializer leaves a size of 1 out of the
            ' file, and a missing element reads back as 1 because of this line.
            Me.LineSize = 1
        End Sub

        Public Property Key As String
        Public Property Group As String
        Public Property Type As DesignType
        Public Property Rectangle As Rectangle
        Public Property Text As String
        Public Property TextAlign As System.Windows.Forms.HorizontalAlignment
        Public Property FontSize As Single
        ''' <summary>線・文字の色（HTML 表記）</summary>
        Public Property ForeColor As String
        ''' <summary>塗りつぶしの色（HTML 表記）</summary>
        Public Property BackColor As String
        Public Property LineStyle As Integer
        <DefaultValue(1)>
        Public Property LineSize As Integer
        ''' <summary>表示状態（指定なしは描画のまま）</summary>
        Public Property Visible As Boolean?

        Public Function Clone() As DesignEntity
            Return DirectCast(Me.CloneableClone, DesignEntity)
        End Function

        Private Function CloneableClone() As Object Implements ICloneable.Clone
            ' A flat copy is enough because the members are strings, numbers, enums, the Rectangle
            ' structure and a nullable Boolean, none shared as a mutable object.
            Return Me.MemberwiseClone()
        End Function
    End Class
End Namespace
