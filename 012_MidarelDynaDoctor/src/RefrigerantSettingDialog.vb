' Shows a live rotary diagram for refrigerant setting. Initialize draws the static layout designs,
' loads the rotary indication items and animations, and builds a table of methods marked with
' InvokeAttribute. In Record mode a background loop redraws the values about once per second on
' the UI thread. Each displayed value can select animation motions that call methods from that
' table by key. The check_refrigerant motion or the OK button opens a completion dialog that
' receives this window's shared state, and the save button rebuilds the remote control settings
' from the connected indoor units.
Imports BTIS.MetaDraw
Imports Midarel.DynaDoctor.Attribute
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Graphics
Imports Midarel.DynaDoctor.Manager

Public NotInheritable Class RefrigerantSettingDialog
    Inherits ChildWindow

    ''' <summary>
    ''' 機種図の描画（ロータリー用）
    ''' </summary>
    Private _rotaryGraphics As DiagramGraphics = Nothing

    ''' <summary>
    ''' アニメーションの管理
    ''' </summary>
    Private _animationManager As AnimationManager

    ''' <summary>
    ''' インジケーション項目リスト（ロータリー用）
    ''' </summary>
    Private _rotaryItems As List(Of IndicationItem)

    ''' <summary>
    ''' モーションの呼び出しリスト
    ''' </summary>
    Private _motionInvoke As Dictionary(Of String, MethodInvoker)

    Private Sub RefrigerantSettingDialog_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Try
            ' The refresh loop only runs in Record mode, and FormClosed stops it in the same mode.
            If Parameter.RecordSetting.OperatingMode = OperatingMode.Record Then
                Start()
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub RefrigerantSettingDialog_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            If Parameter.RecordSetting.OperatingMode = OperatingMode.Record Then
                [Stop]()
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub SaveActionButton_Click(sender As Object, e As System.EventArgs) Handles SaveActionButton.Click
        Try
            SaveRemoconStatus()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub OkActionButton_Click(sender As Object, e As EventArgs) Handles OkActionButton.Click
        Try
            ' The OK button and the check_refrigerant animation motion both lead to this same
            ' method.
            ShowCheckWindow()
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    Private Sub CancelActionButton_Click(sender As Object, e As EventArgs) Handles CancelActionButton.Click
        Close()
    End Sub

    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        ' The OK button is shown only in hidden mode; otherwise the completion dialog is reached
        ' only through an animation motion.
        OkActionButton.Visible = Parameter.RecordSetting.HiddenMode

        _rotaryGraphics = New DiagramGraphics(RotaryMetaDraw)
        RotaryMetaDraw.DesignHeight = 0.0!
        RotaryMetaDraw.DesignWidth = 0.0!

        _rotaryItems = IndicationCollection.GetIndicationCollection(IndicationGroup.Rotary, "Rotary")

        DrawItem()

        _animationManager = New AnimationManager()
        _animationManager.Load()

        _motionInvoke = New Dictionary(Of String, MethodInvoker)

        ' Private methods such as ShowCheckWindow are found because NonPublic is included. Only
        ' the first InvokeAttribute of a method counts, and for a duplicate identifier the first
        ' method found keeps the key. CreateDelegate fails unless the method is a parameterless
        ' Sub matching MethodInvoker.
        For Each method As Reflection.MethodInfo In Me.GetType().GetMethods(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            Dim invokeAttributes As InvokeAttribute() = CType(method.GetCustomAttributes(GetType(InvokeAttribute), False), InvokeAttribute())
            If invokeAttributes.Length <> 0 Then
                Dim invokeAttr As InvokeAttribute = invokeAttributes(0)
                If Not _motionInvoke.ContainsKey(invokeAttr.Identifier) Then
                    _motionInvoke.Add(invokeAttr.Identifier, CType([Delegate].CreateDelegate(GetType(MethodInvoker), Me, method), MethodInvoker))
                End If
            End If
        Next
    End Sub

    Protected Overrides Sub BackgroundWorkerMethod()
        Try
            Do
                ' The loop sleeps first, so the first redraw comes about one second after Start.
                Threading.Thread.Sleep(1000)

                ' DrawValue touches controls, so it is marshalled onto the UI thread when called
                ' from the worker.
                If InvokeRequired Then
                    Invoke(New MethodInvoker(AddressOf DrawValue))
                Else
                    DrawValue()
                End If
            Loop
        Catch ex As Threading.ThreadAbortException
        Catch ex As CMetaDrawException
        Catch ex As Exception
            ' Thread abort and MetaDraw errors end the loop silently; only other exceptions
            ' propagate.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' 機種図を描画します。
    ''' </summary>
    Private Sub DrawItem()
        Dim equipment As AbstractEquipment = Parameter.GetConnectedEquipment()
        ' With no connected equipment or no layout, the diagram stays blank and no error is
        ' raised.
        If equipment Is Nothing Then Exit Sub

        Dim layoutEntity As LayoutEntity = New LayoutManager().GetLayout(equipment.Layout, Nothing)
        If layoutEntity Is Nothing Then Exit Sub

        ' Set before drawing so magenta pixels in the designs are treated as transparent.
        _rotaryGraphics.TransparentKey = Color.Magenta
        For Each design As DesignEntity In layoutEntity.Designs.GetCollection("Rotary")
            _rotaryGraphics.DrawDesign(design)
        Next
    End Sub

    ''' <summary>
    ''' 機器情報から値を取得して描画します。
    ''' </summary>
    Private Sub DrawValue()
        Try
            RotaryMetaDraw.BeginUpdate()

            For Each item As IndicationItem In _rotaryItems
                ' Items without a position (0,0) are neither read nor drawn.
                If item.Point = Point.Empty Then Continue For

                Dim values As Object() = Analyzer.Analyze(item.[Address], item.Type, item.SubParameter)
                ' The analyzer's values fill the item's composite format; for example, format
                ' "{0:F1}" with values {12.34} gives "12.3".
                Dim value As String = String.Format(item.Format, values)

                _rotaryGraphics.DrawString(item, value)

                ' The formatted text, not the raw values, selects the motions.
                DrawAnimation(item, value, _rotaryGraphics)
            Next
        Finally
            ' EndUpdate sits in Finally so a failing item cannot leave drawing suspended.
            RotaryMetaDraw.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' アニメーションの描写を行います。
    ''' </summary>
    Private Sub DrawAnimation(item As IndicationItem, value As String, graphic As DiagramGraphics)
        If String.IsNullOrEmpty(item.Animation) Then Exit Sub

        Dim animation As AnimationEntity = _animationManager.GetAnimation(item.Animation)
        If animation Is Nothing Then Exit Sub

        Dim motions As MotionCollection = _animationManager.GetMotionCollection(animation, value.ToString())
        If motions Is Nothing Then Exit Sub

        For Each motionEntity As MotionEntity In motions
            Select Case motionEntity.Motion
                Case Motion.Method
                    ' Only Method motions act here, and keys missing from the table are ignored.
                    ' The call runs on the thread running DrawValue, which is the UI thread when
                    ' it comes from the loop.
                    If _motionInvoke.ContainsKey(motionEntity.Key) Then _motionInvoke(motionEntity.Key).Invoke()
            End Select
        Next
    End Sub

    <InvokeAttribute("check_refrigerant")>
    Private Sub ShowCheckWindow()
        ' The new dialog shares this window's parameter, analyzer, recorder and unit status
        ' objects rather than building its own.
        Dim dialog As New RefrigerantCompleteDialog
        dialog.Parameter = Me.Parameter
        dialog.MdiParent = Me.MdiParent
        dialog.Analyzer = Me.Analyzer
        dialog.IndicationCollection = Me.IndicationCollection
        dialog.Recorder = Me.Recorder
        dialog.ScrollPosition = Me.ScrollPosition
        dialog.UnitStatus = Me.UnitStatus
        dialog.Show()
        ' Closing this dialog raises FormClosed, which stops the refresh loop in Record mode.
        Close()
    End Sub

    Private Sub SaveRemoconStatus()
        ' Cleared first, so the list holds only what this pass adds.
        Parameter.RemoteControlSettings.Clear()

        Dim defaults As DefaultsEntity = New DefaultsManager().Read().GetDefault(Parameter.SystemUnit.No)

        ' The index is the unit's position in Indoors and is stored as is, so skipping
        ' disconnected units can leave gaps in the saved indices.
        For index As Integer = 0 To UnitStatus.Indoors.Count - 1
            Dim indoor As IndoorStatusEntity = UnitStatus.Indoors(index)

            If indoor.Connect = False Then Continue For

            Dim commissioning As CommissioningMode = CommissioningMode.Stop
            ' The upper-cased mode is compared with the stored default names as written. A mode
            ' that matches none of the three names stays Stop, and if two names are equal the
            ' first case wins.
            Select Case indoor.OperationMode.ToUpperInvariant()
                Case defaults.CoolModeName
                    commissioning = CommissioningMode.Cool
                Case defaults.HeatModeName
                    commissioning = CommissioningMode.Heat
                Case defaults.FanModeName
                    commissioning = CommissioningMode.Fan
            End Select

            Dim driveMode As Drive = CType(indoor.Drive, Drive)

            Parameter.RemoteControlSettings.Add(New RemoteControlEntity(index, commissioning, driveMode))
        Next
    End Sub

End Class
