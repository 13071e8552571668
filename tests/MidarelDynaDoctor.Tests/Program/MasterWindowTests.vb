Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Midarel.DynaDoctor.Entity
Imports Xunit

Namespace Program
    ''' <summary>
    ''' Opens the program's monitoring window behind the licence: the settings and equipment are read
    ''' as Startup reads them and the unit is chosen as MenuWindow.SetValues chooses it. The window
    ''' runs in an application domain that reads the program's own settings file.
    ''' </summary>
    Public Class MasterWindowTests

        <Fact>
        Public Sub MasterWindowOpensOfflineWithItsMenusWhileTheLicenceRefuses()
            Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
            Dim setup As New AppDomainSetup With {.ApplicationBase = folder,
                                                  .ConfigurationFile = Path.Combine(folder, "MidarelDynaDoctor.exe.config")}
            Dim domain As AppDomain = AppDomain.CreateDomain("program", Nothing, setup)
            Try
                domain.DoCallBack(AddressOf OpenMasterWindow)

                ' The shipped licence is refused: no days remain and the user menu stays locked.
                Assert.Equal(0, domain.GetData("RemainDays"))
                Assert.Equal(False, domain.GetData("UserMenuEnabled"))
                Assert.Contains("FileToolStripMenuItem", CStr(domain.GetData("Menus")).Split(","c))
                ' No unit answers on the port, so history is chosen and the diagram opens offline.
                Assert.Equal("DiagramWindow", domain.GetData("Children"))
                Assert.Equal("", domain.GetData("Errors"))
            Finally
                AppDomain.Unload(domain)
            End Try
        End Sub

        Private Shared Sub OpenMasterWindow()
            Dim parameter As Parameter = New Manager.ParameterManager().Read()
            Preference.Language = parameter.Language.Current
            parameter.Equipments = New Manager.EquipmentManager().Read()

            Using dialog As New ActivationDialog()
                AppDomain.CurrentDomain.SetData("RemainDays", dialog.GetRemainDays())
            End Using

            ' MenuWindow.SetValues for the first outdoor unit on the menu.
            Dim equipment As ConnectableEquipmentEntity = parameter.GetConnectableEquipments(EquipmentType.Outdoor).OfType(Of ConnectableEquipmentEntity)().First()
            parameter.SystemUnit.No = equipment.No
            parameter.SystemUnit.Type = equipment.Type
            parameter.SystemUnit.Use = True
            parameter.SerialSetting.BaudRate = equipment.BaudRate
            parameter.SerialSetting.DataBits = equipment.DataBits
            parameter.SerialSetting.Parity = equipment.Parity
            parameter.SerialSetting.StopBits = equipment.StopBits
            parameter.SerialSetting.CommunicationFormat = equipment.Format
            parameter.RecordSetting.FileVersion = equipment.FileVersion
            parameter.UpdateSelectedUnit()

            Dim errors As New List(Of String)
            Using window As New MasterWindow With {.Parameter = parameter}
                ' Shown runs its dialogs modally; while each waits, it is answered as a user would:
                ' the splash with OK, the port question with History; an error box is recorded.
                Dim answer As EventHandler = Sub(s, e)
                                                 For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                                     If TypeOf f Is SplashWindow Then
                                                         AppDomain.CurrentDomain.SetData("UserMenuEnabled", FindItem(window.MainMenuStrip.Items, "HelpUserToolStripMenuItem").Enabled)
                                                         AppDomain.CurrentDomain.SetData("Menus", String.Join(",", window.MainMenuStrip.Items.Cast(Of ToolStripItem)().Where(Function(x) x.Available).Select(Function(x) x.Name)))
                                                         f.DialogResult = DialogResult.OK
                                                     ElseIf TypeOf f Is UserActionDialog Then
                                                         DirectCast(f, UserActionDialog).UserAction = UserAction.History
                                                         f.DialogResult = DialogResult.OK
                                                     ElseIf f.GetType().Name = "MessageBoxForm" Then
                                                         errors.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f)))
                                                         f.Close()
                                                     End If
                                                 Next
                                             End Sub
                AddHandler Application.Idle, answer
                window.Show()
                RemoveHandler Application.Idle, answer
                AppDomain.CurrentDomain.SetData("Children", String.Join(",", window.MdiChildren.Select(Function(x) x.GetType().Name)))
                AppDomain.CurrentDomain.SetData("Errors", String.Join("|", errors))
                window.Close()
            End Using
        End Sub

        Private Shared Function FindItem(ByVal items As ToolStripItemCollection, ByVal name As String) As ToolStripItem
            For Each item As ToolStripItem In items
                If item.Name = name Then Return item
                Dim menu As ToolStripMenuItem = TryCast(item, ToolStripMenuItem)
                Dim found As ToolStripItem = If(menu Is Nothing, Nothing, FindItem(menu.DropDownItems, name))
                If found IsNot Nothing Then Return found
            Next
            Return Nothing
        End Function

    End Class
End Namespace
