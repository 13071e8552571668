' Shows an equipment unit's diagram as a single child form and overlays live or historical
' indication values on it. Initialize draws the unit layout, loads the Communication indication
' items and the animation definitions, then takes one of two paths. In history mode it renders the
' snapshot at the current scroll position; otherwise it registers with the global timer and calls
' Start. In live mode a background loop redraws values five times a second, and history redraws
' follow scroll and hidden-mode changes. DrawValue turns each item's analyzed value into text,
' visibility and motions, while Animate cycles frame images using the shared _motionTable and
' _orderTable.
Imports BTIS.MetaDraw

Imports Midarel.DynaDoctor.Parameter
Imports Midarel.DynaDoctor.UI.Forms
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Measurement
Imports Midarel.DynaDoctor.Manager
Imports Midarel.DynaDoctor.Graphics
Imports Midarel.DynaDoctor.Parameter.Constants

'-------------------------------------------------------------------------------
'机组框图
'-------------------------------------------------------------------------------
Public Class DiagramWindow
    Inherits ChildWindow

#Region " Fields "

    ''' <summary>
    ''' Holds the form that GetInstance returns, replaced once that form is disposed.
    ''' </summary>
    Private Shared _instance As DiagramWindow
    '实时刷新数据事件委托
    Private _operationElapsedEventHandler As OperationElapsedEventHandler

    '动画管理器
    Private _animationManager As AnimationManager

    ''' <summary>
    ''' Keyed motion collections read by Animate; Animate touches it only inside a SyncLock on the
    ''' dictionary itself.
    ''' </summary>
    Private _motionTable As Dictionary(Of String, MotionCollection)
    ''' <summary>
    ''' Per key, the order of the last frame image Animate drew; a new key starts at 0, so the first
    ''' frame fetched is order 1.
    ''' </summary>
    Private _orderTable As Dictionary(Of String, Integer)
    '设计图元素管理器
    Private _graphics As DiagramGraphics
    ''' <summary>
    ''' The Communication group's indication items; every DrawValue pass walks all of them.
    ''' </summary>
    Private _indicationItems As List(Of IndicationItem)
    '动画线程
    Private _animationThread As Threading.Thread

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Protected so that instances come from GetInstance.
    ''' </summary>
    Protected Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' In history mode, redraws so that item visibility follows the new hidden mode.
    ''' </summary>
    Private Sub DiagramWindow_HiddenModeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.HiddenModeChanged
        Try
            If RecordEntity.OperatingMode = OperatingMode.History Then
                DrawValue()
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only live mode registered with GlobalTimer in Initialize, so only live mode unregisters
    ''' here.
    ''' </summary>
    Private Sub DiagramWindow_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            If RecordEntity.OperatingMode <> OperatingMode.History Then
                GlobalTimer.Instance.RemoveSynchronizeSetting(Me)
            End If
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Timer callback registered in Initialize for live mode; any error is shown rather than passed
    ''' back to the timer.
    ''' </summary>
    Protected Sub Elapsed(ByVal sender As Object, ByVal e As OperationElapsedEventArgs)
        Try
            ' Total hours are shown, so a span of 26:05:09 displays as 26:05:09.
            Me.ElapsedTimeLabel.Text = String.Format("{0:D2}:{1:D2}:{2:D2}", CInt(Math.Floor(e.Elapsed.TotalHours)), e.Elapsed.Minutes, e.Elapsed.Seconds)
        Catch ex As Exception
            ShowException(ex)
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    '功能：单件模式创建窗体实例
    '-------------------------------------------------------------------------------
    Public Shared Function GetInstance() As DiagramWindow
        ' A closed and disposed form is also replaced, so reopening the window yields a fresh
        ' instance.
        If DiagramWindow._instance Is Nothing OrElse _
           DiagramWindow._instance.IsDisposed Then
            DiagramWindow._instance = New DiagramWindow
        End If

        Return DiagramWindow._instance
    End Function

    Protected Overrides Sub Initialize()
        MyBase.Initialize()

        ' The surface's design size and zoom are reset before DrawUnit lays the unit out on it.
        Me.UnitMetaDraw.DesignHeight = 0
        Me.UnitMetaDraw.DesignWidth = 0
        Me.UnitMetaDraw.Zoom = 1.0F

        Me._indicationItems = IndicationCollection.GetIndicationCollection(IndicationGroup.Communication)

        Me._animationManager = New AnimationManager
        Me._animationManager.Load()

        Me._motionTable = New Dictionary(Of String, MotionCollection)

        Me._orderTable = New Dictionary(Of String, Integer)

        ' Must exist before DrawUnit and DrawValue, which draw only through it.
        Me._graphics = New DiagramGraphics(Me.UnitMetaDraw)

        ' The unit is drawn before any values, so the objects that DrawValue updates by key
        ' already exist.
        DrawUnit()

        '根据OperatingMode，判断是“查看历史”还是“在线”
        If RecordEntity.OperatingMode = OperatingMode.History Then
            '查看历史
            ChangeHistory()
        Else
            '实时
            Me.RecordState = Recorder.RecordState

            '添加实时刷新数据事件委托
            Me._operationElapsedEventHandler = AddressOf Me.Elapsed
            ' Registers Elapsed with the global timer; FormClosed removes the same registration.
            GlobalTimer.Instance.AddSynchronizeSetting(Me, Me._operationElapsedEventHandler)

            '开始动画
            Start()
        End If
    End Sub

    ''' <summary>
    ''' Polls every 200 ms until ThreadStopWaiting is set. Only when the view buffer holds a latest
    ''' sample does it marshal DrawValue onto the UI thread with Invoke, since the MetaDraw control
    ''' belongs to that thread. A failed redraw is traced and the loop goes on; a thread abort ends
    ''' the loop quietly; any other error is rethrown.
    ''' </summary>
    Protected Overrides Sub BackgroundWorkerMethod()
        Try
            Do
                Threading.Thread.Sleep(200)
                If Recorder.ViewBuffer.MostRecently IsNot Nothing Then
                    Try
                        Me.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf DrawValue))
                    Catch ex As Exception When Not TypeOf ex Is Threading.ThreadAbortException
                        Common.Tracer.Write(ex)
                    End Try
                End If
            Loop While Not Me.ThreadStopWaiting
        Catch exThreadStop As Threading.ThreadAbortException
            '吞噬异常
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing with an empty buffer or outside history mode; otherwise it sets the time label
    ''' from the scroll position and redraws from that point.
    ''' </summary>
    Protected Overrides Sub ChangeHistory()
        If Recorder.ViewBuffer.Count = 0 Then
            Return
        End If

        If RecordEntity.OperatingMode <> OperatingMode.History Then
            Return
        End If

        ElapsedTimeLabel.Text = Me.GetHistoryTime(ScrollPosition)
        DrawValue()
    End Sub

    ''' <summary>
    ''' Draws nothing when the unit is not in use or no equipment matches its type and number;
    ''' otherwise the equipment's layout supplies images and designs, both drawn under the "Diagram"
    ''' tag.
    ''' </summary>
    Private Sub DrawUnit()
        Dim unit As SystemUnitEntity = SystemUnitEntity
        If Not unit.Use Then
            Return
        End If

        Dim e As AbstractEquipment = EquipmentCollection.GetEquipment(unit.Type, unit.No)
        If e Is Nothing Then
            Return
        End If

        Dim layoutManager As New LayoutManager()
        Me._graphics.DrawUnit(layoutManager.GetLayout(e.Layout, Nothing).Images, "Diagram")
        Me._graphics.DrawDesign(layoutManager.GetLayout(e.Layout, Nothing).Designs, "Diagram")
    End Sub

    ''' <summary>
    ''' For each item, the value text is set, then visibility, then the animation state. BeginUpdate
    ''' is paired with EndUpdate in Finally, so the surface resumes drawing even when an item
    ''' throws.
    ''' </summary>
    Private Sub DrawValue()
        Try
            Me.UnitMetaDraw.BeginUpdate()

            For Each item As IndicationItem In Me._indicationItems
                Dim value() As Object = Analyzer.Analyze(item.Address, item.Type)
                ' Passing the array to String.Format spreads its elements over the placeholders,
                ' so a format of "{0} / {1}" with values {12, 30} gives "12 / 30".
                Me._graphics.DrawString(item, String.Format(item.Format, value))

                Dim visible As Boolean = Me.GetItemVisibility(item)
                Me._graphics.ChangeObjectVisible(item.Key, visible)

                Dim animation As AnimationEntity = Me._animationManager.GetAnimation(item.Animation)
                If animation Is Nothing Then
                    Continue For
                End If

                ' The first analyzed value, as text, selects the animation state; for example, a
                ' value of 1 looks up the motions for "1". An empty result array would throw here.
                Dim motionCollection As MotionCollection = Me._animationManager.GetMotionCollection(animation, value(0).ToString)
                If motionCollection Is Nothing Then
                    Continue For
                End If

                For Each motionEntity As MotionEntity In motionCollection
                    If motionEntity.Motion = Motion.Frame Then
                        For Each image As ImageEntity In motionEntity.Images
                            ' Frame images whose key is not on the diagram are skipped.
                            If Not Me._graphics.Exists(image.Key) Then
                                Continue For
                            End If

                            Me._graphics.DrawImage(image.Key, image.Rectangle, IO.Path.Combine(AppUtils.GetAppPath(), image.Path))
                        Next '/For Each image As ImageEntity In motionEntity.Images

                        For Each design As DesignEntity In motionEntity.Designs
                            Me._graphics.DrawDesign(design)
                        Next
                    ElseIf motionEntity.Motion = Motion.Rotate Then
                        ' The value holds an object key and an angle separated by a space, so
                        ' "Rotor 45" rotates Rotor by 45; Single.Parse uses the current culture.
                        Dim values() As String = motionEntity.Value.Split(" "c)
                        Me._graphics.RotateObject(values(0), Single.Parse(values(1)))
                    ElseIf motionEntity.Motion = Motion.Visibility Then
                        ' The value must parse as a Boolean, such as "True" or "false".
                        Me._graphics.ChangeObjectVisible(motionEntity.Key, Boolean.Parse(motionEntity.Value))
                    End If '/If motionEntity.Motion = Motion.Frame Then
                Next '/For Each motionEntity As MotionEntity In motionCollection
            Next '/ For Each item As IndicationItem In Me._indicationItems

        Finally
            Me.UnitMetaDraw.EndUpdate()

        End Try

    End Sub

    ''' <summary>
    ''' The item's visibility depends on the current hidden mode.
    ''' </summary>
    Private Function GetItemVisibility(ByVal item As IndicationItem) As Boolean
        Return item.Visible(RecordEntity.HiddenMode)
    End Function

    '动画线程方法
    Private Sub Animate()
        Try
            ' The loop has no exit condition; only a thread abort ends it, and that abort is
            ' swallowed.
            Do
                '延时1秒
                Threading.Thread.Sleep(1000)

                '复制字典表
                Dim keys As New List(Of String)
                ' Keys are copied under the lock so that the dictionary can change while frames
                ' are drawn without breaking the enumeration.
                SyncLock Me._motionTable
                    For Each key As String In Me._motionTable.Keys
                        keys.Add(key)
                    Next
                End SyncLock

                For Each key As String In keys
                    Dim motionCollection As MotionCollection = Nothing
                    SyncLock Me._motionTable
                        ' A key removed since the snapshot is skipped.
                        If Not Me._motionTable.ContainsKey(key) Then
                            Continue For
                        End If

                        motionCollection = Me._motionTable(key)
                    End SyncLock

                    For Each motionEntity As MotionEntity In motionCollection
                        If motionEntity.Motion = Motion.Frame Then
                            ' Frame cycling, traced: with a stored order of 2, order 3 is fetched
                            ' and drawn, and 3 is stored. If order 3 has no image, 0 is stored and
                            ' nothing is drawn that tick, so the next tick starts again at 1.
                            If Not Me._orderTable.ContainsKey(key) Then
                                Me._orderTable.Add(key, 0)
                            End If

                            Dim order As Integer = Me._orderTable(key) + 1
                            Dim image As ImageEntity = motionEntity.Images.GetImageEntity(order)
                            If image IsNot Nothing Then
                                Me._graphics.DrawImage(image.Key, image.Rectangle, IO.Path.Combine(AppUtils.GetAppPath(), image.Path))
                            Else
                                order = 0
                            End If

                            Me._orderTable(key) = order
                        ElseIf motionEntity.Motion = Motion.Rotate Then
                            Dim values() As String = motionEntity.Value.Split(" "c)

                        End If
                    Next
                Next
            Loop While True
        Catch exThreadStop As Threading.ThreadAbortException
            '吞噬异常
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub CommunicationMetaDraw_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles UnitMetaDraw.MouseClick

    End Sub

    ''' <summary>
    ''' Exists only in DEBUG builds, where calls to it are kept. It shows the hit object's NAME tag
    ''' and logical bounds, then switches the surface to edit mode.
    ''' </summary>
    <Diagnostics.Conditional("DEBUG")> _
    Private Sub ShowMouseClickPositionObject(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim metaDraw As BTIS.MetaDraw.MetaDraw = DirectCast(sender, BTIS.MetaDraw.MetaDraw)

        If metaDraw.ObjectsHitTest(e.X, e.Y, HitTestFlags.DefaultFlags) > 0 Then
            '获取矩形,以逻辑坐标表示
            Dim Rect As Rectangle = metaDraw.ObjGetBounds(CoordType.Logical)

            ' {0} is a line break, so the name and then each bound appear on separate lines.
            MessageBox.Show(String.Format("{1}{0} left={2}{0} top={3}{0} right={4}{0} bottom = {5}", _
                                          vbCrLf, _
                                          metaDraw.ObjTags("NAME"), _
                                          Rect.Left, _
                                          Rect.Top, _
                                          Rect.Right, _
                                          Rect.Bottom))

            metaDraw.EditMode = EditMode.Edit
        End If
    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' Setting the position also redraws when the form is visible; ChangeHistory ignores the change
    ''' outside history mode.
    ''' </summary>
    Public Overloads Overrides Property ScrollPosition() As Integer
        Get
            Return MyBase.ScrollPosition()
        End Get
        Set(ByVal value As Integer)
            MyBase.ScrollPosition = value

            If Me.Visible Then
                Me.ChangeHistory()
            End If
        End Set
    End Property

#End Region

End Class
