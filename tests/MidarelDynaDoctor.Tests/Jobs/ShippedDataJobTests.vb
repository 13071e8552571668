Imports System.IO
Imports System.Windows.Forms
Imports Midarel.DynaDoctor.Entity
Imports Xunit

Namespace Jobs
    ''' <summary>
    ''' Jobs that only the shipped data opens: the renewal menu of an equipment that allows it, the
    ''' capacity group choice of a model with two groups and the Japanese language. MasterWindow is
    ''' opened behind the licence, in a domain that reads the program's settings, for the unit chosen
    ''' as MenuWindow.SetValues chooses it.
    ''' </summary>
    Public Class ShippedDataJobTests

        <Fact>
        Public Sub RenewalMenuOfOutdoorAMarksTheTypeLabel()
            Dim result = RunInProgram("Outdoor A", AddressOf ChooseRenewal)
            Assert.Equal("True|Outdoor AR|", result)
        End Sub

        <Fact>
        Public Sub CapacityGroupChosenAtStartIsTheUnitsGroup()
            ' Outdoor B's model has two groups: the dialog opens, its second row is clicked and OK pressed.
            Dim result = RunInProgram("Outdoor B", AddressOf ReadGroup)
            Assert.Equal("True|2|", result)
        End Sub

        <Fact>
        Public Sub JapaneseChosenInTheLanguagesMenuShowsAfterARestart()
            ' The menu is offered (hidden mode, both cultures ship), tells that the change waits for the next
            ' start, and a window opened after the start's language step shows its Japanese text.
            Dim result = RunInProgram("Outdoor A", AddressOf ChooseJapanese)
            Assert.Equal("True|ja|お待ちください|The language changes at the next start.", result)
        End Sub

        Private Shared Sub ChooseRenewal()
            OpenMasterWindow(Function(window)
                                 Dim system = FindItem(window, "MenuSystemToolStripMenuItem")
                                 FindItem(window, "MenuSystemRenewalToolStripMenuItem").PerformClick()
                                 Return system.Available & "|" & FindItem(window, "TypeToolStripStatusLabel").Text
                             End Function)
        End Sub

        Private Shared Sub ChooseJapanese()
            OpenMasterWindow(Function(window)
                                 Dim japanese = FindItem(window, "MenuLanguagesJapaneseToolStripMenuItem")
                                 Dim offered = japanese.Available
                                 japanese.PerformClick()
                                 ' As Startup does when the menu closes and when the program starts again.
                                 window.Parameter.Determine()
                                 Preference.Language = window.Parameter.Language.Current
                                 Using dialog As New WaitDialog()
                                     dialog.Show()
                                     Return offered & "|" & Preference.Language & "|" & dialog.Text
                                 End Using
                             End Function, Permissions.Hidden)
        End Sub

        Private Shared Sub ReadGroup()
            OpenMasterWindow(Function(window) FindItem(window, "MenuSelectModelToolStripMenuItem").Available & "|" & window.Parameter.SystemUnit.Group)
        End Sub

        Private Shared Function RunInProgram(equipmentName As String, job As CrossAppDomainDelegate) As String
            Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
            Dim setup As New AppDomainSetup With {.ApplicationBase = folder,
                                                  .ConfigurationFile = Path.Combine(folder, "MidarelDynaDoctor.exe.config")}
            Dim domain As AppDomain = AppDomain.CreateDomain("program", Nothing, setup)
            Try
                domain.SetData("Equipment", equipmentName)
                domain.DoCallBack(job)
                Return domain.GetData("Result") & "|" & domain.GetData("Errors")
            Finally
                AppDomain.Unload(domain)
            End Try
        End Function

        ''' <summary>
        ''' Opens MasterWindow for the equipment named in the domain's data, answers the start-up dialogs as
        ''' a user would (splash OK, capacity group: second row, port question: History, message boxes:
        ''' noted and closed) and stores what <paramref name="read"/> reads from the open window.
        ''' </summary>
        Private Shared Sub OpenMasterWindow(read As Func(Of MasterWindow, String), Optional permission As Permissions = Permissions.Normal)
            Dim parameter As Parameter = New Manager.ParameterManager().Read()
            parameter.Permission = permission
            Preference.Language = parameter.Language.Current
            parameter.Equipments = New Manager.EquipmentManager().Read()
            Dim equipment = parameter.GetConnectableEquipments(EquipmentType.Outdoor).OfType(Of ConnectableEquipmentEntity)().
                            First(Function(e) e.Name = CStr(AppDomain.CurrentDomain.GetData("Equipment")))
            parameter.SystemUnit.No = equipment.No
            parameter.SystemUnit.Type = equipment.Type
            parameter.SystemUnit.Use = True
            parameter.UpdateSelectedUnit()

            Dim errors As New List(Of String)
            Using window As New MasterWindow With {.Parameter = parameter}
                Dim answer As EventHandler = Sub(s, e)
                                                 For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                                     If TypeOf f Is SplashWindow Then
                                                         f.DialogResult = DialogResult.OK
                                                     ElseIf TypeOf f Is CapacityGroupDialog AndAlso f.Visible Then
                                                         ' A click on the second group's cell, as the sheet reports it.
                                                         Dim clicked As New GrapeCity.Win.ElTabelleSheet.CellNotifyEventArgs(GrapeCity.Win.ElTabelleSheet.CellNotifyEvents.SelectedIndexChanged, New GrapeCity.Win.ElTabelleSheet.Position(0, 1))
                                                         GetType(CapacityGroupDialog).GetMethod("CapacityGroupSheet_CellSelectedIndexChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.Controls.Find("CapacityGroupSheet", True).Single(), clicked})
                                                         CType(f.Controls.Find("OkActionButton", True).Single(), Button).PerformClick()
                                                     ElseIf TypeOf f Is UserActionDialog Then
                                                         DirectCast(f, UserActionDialog).UserAction = UserAction.History
                                                         f.DialogResult = DialogResult.OK
                                                     ElseIf f.GetType().Name = "MessageBoxForm" Then
                                                         errors.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(f)))
                                                         f.Close()
                                                     End If
                                                 Next
                                             End Sub
                AddHandler Application.Idle, answer
                window.Show()
                AppDomain.CurrentDomain.SetData("Result", read(window))
                RemoveHandler Application.Idle, answer
                AppDomain.CurrentDomain.SetData("Errors", String.Join("|", errors))
                window.Close()
            End Using
        End Sub

        Private Shared Function FindItem(window As Form, name As String) As ToolStripItem
            Dim find As Func(Of ToolStripItemCollection, ToolStripItem) = Nothing
            find = Function(items)
                       For Each item As ToolStripItem In items
                           If item.Name = name Then Return item
                           Dim menu = TryCast(item, ToolStripMenuItem)
                           Dim found = If(menu Is Nothing, Nothing, find(menu.DropDownItems))
                           If found IsNot Nothing Then Return found
                       Next
                       Return Nothing
                   End Function
            Return window.Controls.OfType(Of ToolStrip)().Select(Function(strip) find(strip.Items)).First(Function(item) item IsNot Nothing)
        End Function

    End Class
End Namespace
