Imports System.Reflection
Imports System.Windows.Forms
Imports Midarel.DynaDoctor.Tests.Controller.FrameFixture
Imports Midarel.DynaDoctor.Tests.Controller.RecordFileFixture
Imports Midarel.DynaDoctor.Tests.Jobs.ProgramSession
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
        Public Sub Graph_import_writes_the_pressures_of_the_chosen_record_into_the_outdoor_result_sheet()
            RunInProgram(AddressOf GraphImport)
        End Sub

        <Fact>
        Public Sub Each_display_row_imports_its_window_image_and_previews_it_by_click()
            RunInProgram(AddressOf DisplayImport)
        End Sub

        <Theory>
        <InlineData("Outdoor A", "42|14.452")>
        <InlineData("Outdoor B", "42|2.952")>
        Public Sub Calculation_from_the_lengths_entered_lands_in_the_report(unit As String, expected As String)
            RunInProgram(AddressOf Calculation, unit, expected)
        End Sub

        ''' <summary>Opens the report on a two-record file: Pd 2650 / Ps 960 kPa, TD 74.8 / TS 11.1 degC, then other values.</summary>
        Private Shared Sub InReport(unit As String, job As Action(Of ReportProjectDialog))
            ' The model with two groups: the first group is chosen in the capacity group dialog.
            AnswerCapacityGroup(0)
            Dim window = OpenReport(unit)
            Dim file = TempPath("run.ddw")
            Dim t As New DateTime(2026, 12, 1, 9, 0, 0)
            WriteDd5(file, Packet(t, 0, 0, 0, &HEC, 2, &H6F, 0, &H5A, &HA, &HC0, 3, 0, 0, 0, 0, 0, 0, 0, 0, 1),
                           Packet(t.AddSeconds(1), 0, 1, 0, &HE8, 3, &HC8, 0, &HB8, &HB, &HE8, 3, 0, 0, 0, 0, 0, 0, 0, 0, 1))

            Dim handled As New HashSet(Of Form)
            ' The child draws the record position on its own timer, so a window is answered a second after its child shows.
            Dim seen As New Dictionary(Of Form, DateTime)
            Dim Settled As Func(Of Form, Boolean) = Function(f)
                                                        If Not seen.ContainsKey(f) Then seen(f) = DateTime.Now
                                                        Return DateTime.Now - seen(f) > TimeSpan.FromSeconds(1)
                                                    End Function
            Dim answer As EventHandler = Sub(s, e)
                                             For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                                 If TypeOf f Is ImportWindow AndAlso f.MdiChildren.Any(Function(c) c.Visible) AndAlso Not Application.OpenForms.OfType(Of WaitDialog)().Any() AndAlso Settled(f) AndAlso handled.Add(f) Then
                                                     Dim child = f.MdiChildren(0)
                                                     Dim tab = child.GetType().GetProperty("SelectedTabPageIndex")
                                                     AppDomain.CurrentDomain.SetData("child", child.GetType().Name & If(tab Is Nothing, "", ":" & CStr(tab.GetValue(child))))
                                                     ' The record chosen on the graph, as a click on its curve chooses it.
                                                     If TypeOf child Is GraphWindow Then CType(child, GraphWindow).ScrollPosition = CInt(If(AppDomain.CurrentDomain.GetData("record"), 0))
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
            Member(Of TextBox)(window, "FileNameTextBox").Text = file
            window.Parameter.RecordSetting.FileName = file
            window.Parameter.RecordSetting.FileType = Midarel.DynaDoctor.File.FileTypeRecognizer.Recognize(file)
            Invoke(window, "LoadFile")
            job(window)
            Assert.True(Messages.Count = 0, String.Join("|", Messages))
            ' The question on closing the report is answered OK: no other message box is shown.
            window.Close()
            Assert.True(Messages.Count = 1, String.Join("|", Messages))
            RemoveHandler Application.Idle, answer
        End Sub

        Private Shared Sub GraphImport()
            InReport("Outdoor A", Sub(window)
                                      Member(Of RadioButton)(window, "PressureRadioButton").Checked = True
                                      Dim sheet = Member(Of GrapeCity.Win.ElTabelleSheet.Sheet)(window, "OutdoorResultSheet")
                                      Dim imported As New List(Of String)
                                      For Each record In {0, 1}
                                          AppDomain.CurrentDomain.SetData("record", record)
                                          Invoke(window, "GraphButton_Click", window, EventArgs.Empty)
                                          imported.Add(String.Join("|", sheet.GetValue(6, 2), sheet.GetValue(6, 3)))
                                      Next
                                      Assert.Equal("2.65|0.96 3|1", String.Join(" ", imported))
                                  End Sub)
        End Sub

        Private Shared Sub DisplayImport()
            InReport("Outdoor A", Sub(window)
                                      Dim display = Member(Of GrapeCity.Win.ElTabelleSheet.Sheet)(window, "DisplaySheet")
                                      Dim editor = Member(Of Sheets.DisplayImportEditor)(window, "_displayImportEditor")
                                      Dim opened As New List(Of String)
                                      For row = 0 To display.MaxRows - 1
                                          If display.Rows(row).Hidden Then Continue For
                                          Press(display, 0, row)
                                          If row = DisplayTypes.OutdoorGraph Then
                                              ' Without a graph item chosen the row's Import answers with the program's message.
                                              Press(display, 2, row)
                                              Assert.Equal("Choose at least one graph item.", Messages.Single())
                                              Messages.Clear()
                                              ' The outdoor graph rows take the graph items chosen beside them.
                                              Member(Of GrapeCity.Win.ElTabelleSheet.Sheet)(window, "HeaderSheet").SetValue(0, 0, True)
                                          End If
                                          Press(display, 2, row)
                                          Press(display, 3, row)
                                          Dim cache = editor.GetCache(CType(row, DisplayTypes))
                                          Assert.Same(cache.Image, Member(Of PictureBox)(window, "PreviewPictureBox").BackgroundImage)
                                          Assert.NotNull(cache.Image)
                                          ' The image kept for preview and print is drawn again from the row's data position, unseen.
                                          cache.Image = Nothing
                                          Assert.NotNull(Invoke(window, "GetImportImage", row))
                                          opened.Add(CStr(AppDomain.CurrentDomain.GetData("child")))
                                      Next
                                      Assert.Equal("DiagramWindow:2|GridWindow:0|GridWindow:1|GraphWindow|DiagramWindow:0|DiagramWindow:1", String.Join("|", opened))
                                  End Sub)
        End Sub

        ''' <summary>Space on a cell of the sheet, as a click there: it checks a check box and presses a button.</summary>
        Private Shared Sub Press(sheet As GrapeCity.Win.ElTabelleSheet.Sheet, column As Integer, row As Integer)
            sheet.ActivePosition = New GrapeCity.Win.ElTabelleSheet.Position(column, row)
            Invoke(sheet, "OnKeyDown", New KeyEventArgs(Keys.Space))
        End Sub

        Private Shared Sub Calculation()
            InReport(Input()(0), Sub(window)
                                     Invoke(window, "CalculationButton_Click", window, EventArgs.Empty)
                                     Dim sheet = Member(Of GrapeCity.Win.ElTabelleSheet.Sheet)(window, "RefrigerantSheet")
                                     Assert.Equal(Input()(1), String.Join("|", sheet.GetValue(0, 0), Math.Round(CDbl(sheet.GetValue(0, 1)), 3)))
                                 End Sub)
        End Sub

    End Class
End Namespace
