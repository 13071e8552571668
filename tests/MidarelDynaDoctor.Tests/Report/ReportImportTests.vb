Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Midarel.DynaDoctor.Entity
Imports Midarel.DynaDoctor.Tests.Controller.FrameFixture
Imports Midarel.DynaDoctor.Tests.Controller.RecordFileFixture
Imports Xunit

Namespace Report
    ''' <summary>
    ''' The report's graph import, display import and refrigerant calculation, run through ReportProjectDialog opened
    ''' behind the licence (the unit chosen as ReportTypeDialog and MenuWindow choose it) on a record file, in a domain
    ''' that reads the program's own settings. The modal windows are answered as a user would: Retrieve, or lengths,
    ''' Calculation and OK.
    ''' </summary>
    Public Class ReportImportTests

        <Fact>
        Public Sub Graph_import_writes_the_record_pressures_into_the_outdoor_result_sheet()
            Assert.Equal("2.65|0.96", Run("Outdoor A", AddressOf GraphImport))
        End Sub

        <Fact>
        Public Sub Every_display_row_opens_its_window_and_keeps_an_image()
            Assert.Equal("DiagramWindow:2|GridWindow:0|GridWindow:1|GraphWindow|DiagramWindow:0|DiagramWindow:1", Run("Outdoor A", AddressOf DisplayImport))
        End Sub

        <Theory>
        <InlineData("Outdoor A", "42|14.452")>
        <InlineData("Outdoor B", "42|2.952")>
        Public Sub Calculation_from_the_lengths_entered_lands_in_the_report(unit As String, expected As String)
            Assert.Equal(expected, Run(unit, AddressOf Calculation))
        End Sub

        Private Shared Function Run(unit As String, job As CrossAppDomainDelegate) As String
            Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
            Dim domain As AppDomain = AppDomain.CreateDomain("program", Nothing, New AppDomainSetup With {.ApplicationBase = folder, .ConfigurationFile = Path.Combine(folder, "MidarelDynaDoctor.exe.config")})
            Try
                domain.SetData("unit", unit)
                domain.DoCallBack(AddressOf New Runner With {.Job = job}.Run)
                Assert.True(domain.GetData("failure") Is Nothing, CStr(domain.GetData("failure")))
                Assert.True(CStr(domain.GetData("errors")) = "", CStr(domain.GetData("errors")))
                Return CStr(domain.GetData("result"))
            Finally
                AppDomain.Unload(domain)
            End Try
        End Function

        ''' <summary>Hands a failure in the other domain back as text (xunit's exceptions don't cross domains).</summary>
        <Serializable>
        Private Class Runner
            Public Job As CrossAppDomainDelegate
            Public Sub Run()
                Try
                    Job()
                Catch ex As Exception
                    AppDomain.CurrentDomain.SetData("failure", ex.ToString())
                End Try
            End Sub
        End Class

        ''' <summary>Opens the report on a two-record file: Pd 2650 / Ps 960 kPa, TD 74.8 / TS 11.1 degC, then other values.</summary>
        Private Shared Sub InReport(job As Action(Of ReportProjectDialog))
            Dim parameter As Parameter = New Manager.ParameterManager().Read()
            Preference.Language = parameter.Language.Current
            parameter.Equipments = New Manager.EquipmentManager().Read()
            Dim equipment = parameter.GetConnectableEquipments(EquipmentType.Outdoor).First(Function(x) x.Name = CStr(AppDomain.CurrentDomain.GetData("unit")))
            parameter.SystemUnit.No = equipment.No
            parameter.SystemUnit.Type = equipment.Type
            parameter.SystemUnit.Use = True
            parameter.UpdateSelectedUnit()
            ' As the menu sets it: the model's one group, or the first group chosen in the capacity group dialog.
            parameter.SystemUnit.Group = If(New Manager.ModelManager().GetOutdoorGroupCount(equipment.No) = 1, New Manager.ModelManager().GetOutdoorSingleGroupNo(equipment.No), 1)

            Dim file = TempPath("run.ddw")
            Dim t As New DateTime(2026, 12, 1, 9, 0, 0)
            WriteDd5(file, Packet(t, 0, 0, 0, &HEC, 2, &H6F, 0, &H5A, &HA, &HC0, 3, 0, 0, 0, 0, 0, 0, 0, 0, 1),
                           Packet(t.AddSeconds(1), 0, 1, 0, &HE8, 3, &HC8, 0, &HB8, &HB, &HE8, 3, 0, 0, 0, 0, 0, 0, 0, 0, 1))

            Dim errors As New List(Of String)
            Dim handled As New HashSet(Of Form)
            ' The child draws the record position on its own timer, so a window is answered a second after its child shows.
            Dim seen As New Dictionary(Of Form, DateTime)
            Dim Settled As Func(Of Form, Boolean) = Function(f)
                                                        If Not seen.ContainsKey(f) Then seen(f) = DateTime.Now
                                                        Return DateTime.Now - seen(f) > TimeSpan.FromSeconds(1)
                                                    End Function
            Dim answer As EventHandler = Sub(s, e)
                                             For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                                 If f.GetType().Name = "MessageBoxForm" AndAlso f.Controls.OfType(Of Button)().Count() > 1 Then
                                                     ' The question on closing the report is answered OK.
                                                     f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                                 ElseIf f.GetType().Name = "MessageBoxForm" Then
                                                     errors.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f)))
                                                     f.Close()
                                                 ElseIf TypeOf f Is ImportWindow AndAlso f.MdiChildren.Any(Function(c) c.Visible) AndAlso Not Application.OpenForms.OfType(Of WaitDialog)().Any() AndAlso Settled(f) AndAlso handled.Add(f) Then
                                                     Dim child = f.MdiChildren(0)
                                                     Dim tab = child.GetType().GetProperty("SelectedTabPageIndex")
                                                     AppDomain.CurrentDomain.SetData("child", child.GetType().Name & If(tab Is Nothing, "", ":" & CStr(tab.GetValue(child))))
                                                     Member(Of ToolStripItem)(f, "RetrieveToolStripMenuItem").PerformClick()
                                                 ElseIf TypeOf f Is IRefrigerantDialog AndAlso f.Visible AndAlso handled.Add(f) Then
                                                     Dim sheet = CType(f.Controls.Find(If(TypeOf f Is AdditionalCalculateDialog, "LiquidPipeLengthSheet", "PipeLengthSheet"), True)(0), GrapeCity.Win.ElTabelleSheet.Sheet)
                                                     sheet.SetValue(2, 0, 30.0)
                                                     sheet.SetValue(2, 1, 12.0)
                                                     CType(f.Controls.Find("StartButton", True)(0), Button).PerformClick()
                                                     CType(f.Controls.Find("OkActionButton", True)(0), Button).PerformClick()
                                                 End If
                                             Next
                                         End Sub
            AddHandler Application.Idle, answer
            ' Shown over the menu, as MenuWindow shows it; closing shows the menu again.
            Using menu As New Form, window As New ReportProjectDialog With {.Parameter = parameter}
                window.Show(menu)
                Dim fileName = Member(Of TextBox)(window, "FileNameTextBox")
                fileName.Text = file
                parameter.RecordSetting.FileName = file
                parameter.RecordSetting.FileType = Midarel.DynaDoctor.File.FileTypeRecognizer.Recognize(file)
                Invoke(window, "LoadFile")
                job(window)
                window.Close()
            End Using
            RemoveHandler Application.Idle, answer
            AppDomain.CurrentDomain.SetData("errors", String.Join("|", errors))
        End Sub

        Private Shared Function Member(Of T)(target As Object, name As String) As T
            Dim flags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
            Dim p = target.GetType().GetProperty(name, flags)
            Return CType(If(p IsNot Nothing, p.GetValue(target), target.GetType().GetField(name, flags).GetValue(target)), T)
        End Function

        Private Shared Function Invoke(target As Object, name As String, ParamArray args As Object()) As Object
            Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, args.Select(Function(a) a.GetType()).ToArray(), Nothing).Invoke(target, args)
        End Function

        Private Shared Sub GraphImport()
            InReport(Sub(window)
                         Member(Of RadioButton)(window, "PressureRadioButton").Checked = True
                         Invoke(window, "GraphButton_Click", window, EventArgs.Empty)
                         Dim sheet = Member(Of GrapeCity.Win.ElTabelleSheet.Sheet)(window, "OutdoorResultSheet")
                         AppDomain.CurrentDomain.SetData("result", String.Join("|", sheet.GetValue(6, 2), sheet.GetValue(6, 3)))
                     End Sub)
        End Sub

        Private Shared Sub DisplayImport()
            InReport(Sub(window)
                         ' The outdoor graph rows take the graph items chosen beside them.
                         Member(Of GrapeCity.Win.ElTabelleSheet.Sheet)(window, "HeaderSheet").SetValue(0, 0, True)
                         Dim display = Member(Of GrapeCity.Win.ElTabelleSheet.Sheet)(window, "DisplaySheet")
                         Dim opened As New List(Of String)
                         For row = 0 To display.MaxRows - 1
                             If display.Rows(row).Hidden Then Continue For
                             Invoke(window, "CheckImport", row)
                             Invoke(window, "ImportDisplay", row)
                             ' The image kept for preview and print is drawn again from the row's data position, unseen.
                             Member(Of Sheets.DisplayImportEditor)(window, "_displayImportEditor").GetCache(CType(row, DisplayTypes)).Image = Nothing
                             Assert.NotNull(Invoke(window, "GetImportImage", row))
                             opened.Add(CStr(AppDomain.CurrentDomain.GetData("child")))
                         Next
                         AppDomain.CurrentDomain.SetData("result", String.Join("|", opened))
                     End Sub)
        End Sub

        Private Shared Sub Calculation()
            InReport(Sub(window)
                         Invoke(window, "CalculationButton_Click", window, EventArgs.Empty)
                         Dim sheet = Member(Of GrapeCity.Win.ElTabelleSheet.Sheet)(window, "RefrigerantSheet")
                         AppDomain.CurrentDomain.SetData("result", String.Join("|", sheet.GetValue(0, 0), Math.Round(CDbl(sheet.GetValue(0, 1)), 3)))
                     End Sub)
        End Sub

    End Class
End Namespace
