Imports VALRIVIA.Framework.UI.Forms.Control
Imports System.Drawing.Printing
Imports System.Windows.Forms


''' <summary>
''' 印刷ダイアログ基底クラス
''' </summary>
Public Class PrintingBaseDialog
    Inherits BaseWindow


#Region " Private Field  "

    ''' <summary>
    ''' プリンタ設定
    ''' </summary>
    Private _printerSettings As PrinterSettings

    ''' <summary>
    ''' 部数
    ''' </summary>
    Private _copiesCount As Integer

    ''' <summary>
    ''' ページ数
    ''' </summary>
    Private _pageCount As Integer

#End Region

#Region " Protected Property  "

    ''' <summary>
    ''' プリンタ設定
    ''' </summary>
    Protected Property PrinterSettings() As PrinterSettings
        Get
            Return _printerSettings
        End Get
        Set(ByVal value As PrinterSettings)
            _printerSettings = value
        End Set
    End Property

    ''' <summary>
    ''' 部数
    ''' </summary>
    Protected Property CopiesCount() As Integer
        Get
            Return _copiesCount
        End Get
        Set(ByVal value As Integer)
            _copiesCount = value
        End Set
    End Property


    ''' <summary>
    ''' ページ数
    ''' </summary>
    Protected Property PageCount() As Integer
        Get
            Return _pageCount
        End Get
        Set(ByVal value As Integer)
            _pageCount = value
        End Set
    End Property

#End Region

#Region " Constructor  "

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region " Private Function  "
    ''' <summary>
    ''' プリンタの設定ボタンのクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PrinterSettingButton_Click(ByVal sender As System.Object, ByVal _
e As System.EventArgs) Handles PrinterSettingButton.Click
        Try


            Using pd As PrintDialog = New PrintDialog()
                ' The print dialog edits this same settings object, so after OK the printer name
                ' and copies are read back from _printerSettings.
                pd.PrinterSettings = _printerSettings
                If pd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    PrinterNameLabel.Text = _printerSettings.PrinterName
                    ' Setting Value raises ValueChanged, which writes the count back into the
                    ' settings.
                    CopiesNumericUpDown.Value = CType(_printerSettings.Copies, Integer)
                    CopiesNumericUpDown.Maximum = Math.Max(1, _printerSettings.MaximumCopies)
                End If
            End Using

        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 部数の値が変わった時のイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CopiesNumericUpDown_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopiesNumericUpDown.ValueChanged
        Try
            If _printerSettings IsNot Nothing Then
                ' Copies is a Short. The value stays within Minimum 1 and the printer's
                ' MaximumCopies.
                _printerSettings.Copies = Convert.ToInt16(CopiesNumericUpDown.Value)
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' OK押下時のイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OkActionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkActionButton.Click
        Try
            Execute()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#End Region

#Region " Protected Function  "

    Protected Overrides Sub Initialize()
        MyBase.Initialize()
        'ダミーのプリンタドキュメントを生成して 
        'デフォルトのプリンタ設定を取得します 
        If Not PrinterSettings.InstalledPrinters.Count = 0 Then
            Dim document As New PrintDocument()
            ' The output is a single page. Collate is off; the printer makes the copies from the
            ' settings.
            document.PrinterSettings.MinimumPage = 1
            document.PrinterSettings.MaximumPage = 1
            document.PrinterSettings.Collate = False
            _printerSettings = document.PrinterSettings

            'デフォルトのプリンタ名を設定
            PrinterNameLabel.Text = _printerSettings.PrinterName
            ' This limits the copies box to what the printer reports it supports (at least one copy
            ' where it reports no maximum, as Mono does).
            CopiesNumericUpDown.Maximum = Math.Max(1, _printerSettings.MaximumCopies)
        Else
            PrinterSettingButton.Enabled = False
            CopiesNumericUpDown.Enabled = False
            OkActionButton.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' OKボタン押下時処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub Execute()
        ' Derived dialogs must override this. If they don't, OK shows this exception through
        ' ShowException.
        Throw New NotSupportedException("Execute")
    End Sub

#End Region


End Class
