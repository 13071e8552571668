Imports Midarel.DynaDoctor.UI.Forms.Control
Imports System.Drawing.Printing

''' <summary>
''' イメージ出力ダイアログ
''' </summary>
Public NotInheritable Class PrintingImageDialog
    Inherits PrintingBaseDialog

#Region " Private Field"

    ''' <summary>
    ''' 対象
    ''' </summary>
    Private _target As Midarel.DynaDoctor.UI.Forms.Control.IPrintable

#End Region

#Region " Public Property  "
    ''' <summary>
    ''' 印刷対象
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False)> _
    Public Property Target() As Midarel.DynaDoctor.UI.Forms.Control.IPrintable
        Get
            Return _target
        End Get
        Set(ByVal value As Midarel.DynaDoctor.UI.Forms.Control.IPrintable)
            _target = value
        End Set
    End Property
#End Region
    
#Region " Constructor  "

    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region " Private Function "

    ''' <summary>
    ''' ページ出力イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PrintPage(ByVal sender As Object, ByVal _
                     e As PrintPageEventArgs)
        Try
            ' The bitmap's pixel size is used as the drawn size at the top-left margin, so the
            ' image is not scaled to fit the page.
            Using bmp As Bitmap = Target.CreateBitmap()
                Dim w As Single = bmp.Width
                Dim h As Single = bmp.Height
                e.Graphics.DrawImage(bmp, e.MarginBounds.X, e.MarginBounds.Y, w, h)
            End Using
            ' For collated output, one page is drawn per callback until ToPage is reached.
            If e.PageSettings.PrinterSettings.Collate Then
                If PageCount < e.PageSettings.PrinterSettings.ToPage Then
                    e.HasMorePages = True
                    PageCount += 1
                Else
                    e.HasMorePages = False
                End If
            Else
                ' Uncollated: the driver produces the copies from the settings, so only pages
                ' are advanced here until ToPage is reached.
                If PageCount < e.PageSettings.PrinterSettings.ToPage Then
                    e.HasMorePages = True
                    CopiesCount = 1
                    PageCount += 1
                Else
                    e.HasMorePages = False
                End If
            End If
        Catch ex As Exception
            ' If drawing fails, HasMorePages is left false, so the job ends after this page.
            ShowException(ex)
        End Try
    End Sub

#End Region

#Region " Protected Function  "

    Protected Overrides Sub Initialize()
        MyBase.Initialize()
    End Sub

    ''' <summary>
    ''' OKボタン押下時処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub Execute()
        ' The counters are 1-based and are reset on every print run.
        CopiesCount = 1
        PageCount = 1
        PrinterSettings.FromPage = 1
        PrinterSettings.ToPage = 1

        'プリントドキュメントの生成 
        Using pd As PrintDocument = New PrintDocument()
            pd.DefaultPageSettings.Landscape = True
            ' Margins are in hundredths of an inch, so 10 gives a tenth of an inch.
            pd.DefaultPageSettings.Margins = New Margins(10, 10, 10, 10)
            ' This is the settings object shared with the dialog, so the printer gets the chosen copies
            ' and PrintPage sees Collate.
            pd.PrinterSettings = PrinterSettings


            'イベント処理
            AddHandler pd.PrintPage, AddressOf PrintPage
            '印刷 
            pd.Print()
        End Using
    End Sub

#End Region

End Class
