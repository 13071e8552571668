' Indication values are shown on either the DnCode sheet or the switch sheet, chosen by the
' refrigerant of the first used main equipment unit, and the other sheet is hidden. Instance
' returns one shared window, creating a new one when none exists or the last was disposed.
' Initialize binds the chosen sheet to IndicationCollection, then calls Start in real-time mode or
' loads values once for the history position. In real time, BackgroundWorkerMethod refreshes the
' sheet every 500 ms while the recorder buffer is ready, and in history mode each scroll position
' change reloads values when visible.
Imports VALRIVIA.Framework.UI.Forms
Imports VALRIVIA.Framework.UI.Forms.Control

Public Class InformationWindow

    Private Shared _instance As InformationWindow

    Dim _sheets As Sheets.InformationSheets

    Sub New()
        InitializeComponent()
    End Sub


    Private Sub FileCloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileCloseToolStripMenuItem.Click
        ' Routes the menu command through the toolbar button so both share one close path.
        CloseToolStripButton.PerformClick()
    End Sub


    Private Sub HelpAboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpAboutToolStripMenuItem.Click

        Try

            Using dlg As New SplashWindow()
                dlg.ShowDialog(Me)
            End Using

        Catch ex As Exception
            Me.ShowException(ex)
        End Try

    End Sub

    Private Sub CloseToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripButton.Click
        Me.Close()
    End Sub
    Public Shared Function Instance() As InformationWindow

        ' A closed form is disposed and cannot be shown again, so a fresh one replaces it.
        If _instance Is Nothing OrElse _instance.IsDisposed Then
            _instance = New InformationWindow()
        End If
        Return _instance
    End Function


    Protected Overrides Sub Initialize()

        MyBase.Initialize()

        ' Takes the first used unit of type Main and expects at least one to exist.
        Dim equipment = (From unit In Parameter.ProjectSetting.SystemUnitCollection Where unit.Use AndAlso unit.Type = EquipmentType.Main Select Parameter.EquipmentCollection.GetEquipment(unit.Type, unit.No)).FirstOrDefault()

        ' Message 602 titles the DnCode view and 601 the switch view.
        Me.Text = Me.MessageManager.GetMessage(If(equipment.Refrigerant = RefrigerantType.DnCode, 602, 601))

        If equipment.Refrigerant = RefrigerantType.DnCode Then

            _sheets = New Sheets.InformationSheets(DnCodeSheet, Sheets.InformationType.DnCode, Analyzer)
            SwitchSheet.Visible = False
        Else

            _sheets = New Sheets.InformationSheets(SwitchSheet, Sheets.InformationType.Switch, Analyzer)
            DnCodeSheet.Visible = False
        End If

        _sheets.SetItem(IndicationCollection)


        If Parameter.RecordSetting.OperatingMode = OperatingMode.RealTime Then
            Start()
        Else
            ChangeHistory()
        End If
    End Sub

    Protected Overrides Sub BackgroundWorkerMethod()


        ' Abort exceptions end the loop quietly, while any other exception is rethrown.
        Try

            Do

                System.Threading.Thread.Sleep(500) 'サンプリング周期

                ' Skips a cycle if the buffer is not ready, so values only update from usable
                ' data.
                If Recorder.BufferPool.UsingReady Then

                    _sheets.SetValue()
                End If

            Loop While Not ThreadStopWaiting


        Catch e1 As System.Threading.ThreadAbortException
            'Abortによる例外
        Catch e2 As Exception
            'その他の例外
            Throw
        End Try


    End Sub

    Private Sub ChangeHistory()
        _sheets.SetValue()
        SyncPosition()
    End Sub


    Public Overrides Property ScrollPosition As Int32
        Get
            Return MyBase.ScrollPosition
        End Get
        Set(ByVal value As Int32)
            ' Reloads only on a real change and only while the window is visible.
            If MyBase.ScrollPosition <> value Then
                MyBase.ScrollPosition = value
                If Visible Then
                    ChangeHistory()
                End If
            End If
        End Set
    End Property
End Class
