' Tests that drive the main window through its menus and check what each view window shows. Replay
' opens the window and browses a freshly written record, so the diagram, cycle list and
' system-data tests all read the same values from it. The check-code test opens only the main
' window and compares its list with the shipped XML file. The bit test fills a sheet directly
' through IpduViewer, with no window open.
Imports System.IO
Imports System.Windows.Forms
Imports GrapeCity.Win.ElTabelleSheet
Imports Midarel.DynaDoctor.Entity
Imports Xunit

Namespace Jobs
    ''' <summary>
    ''' The windows that show a replayed record: opened from MasterWindow's menus after File &gt; Browse.
    ''' </summary>
    Public Class ViewJobTests

        ''' <summary>
        ''' Shared starting point for the view tests that need a record. Browse loads the record
        ''' into the window before any menu is clicked.
        ''' </summary>
        Private Shared Function Replay() As MasterWindow
            Dim window = OpenMaster()
            Browse(window, WriteRecord())
            Return window
        End Function

        <Fact>
        Public Sub RefCycleDiagram_ShowsTheRecordsValues()
            RunInProgram(AddressOf RefCycleDiagram)
        End Sub
        Private Shared Sub RefCycleDiagram()
            Dim window = Replay()
            Click(window, "CycleRefToolStripMenuItem")
            Dim diagram = window.MdiChildren.OfType(Of DiagramWindow)().Single()
            Dim draw = Find(Of BTIS.MetaDraw.MetaDraw)(diagram, "SystemMetaDraw")
            ' Walks every object the MetaDraw holds, from First until Current is 0, and collects
            ' each object's text.
            Dim outdoorValues = Function()
                                    Dim texts As New List(Of String)
                                    draw.ObjMove(BTIS.MetaDraw.ObjMove.First)
                                    While draw.Current <> 0
                                        texts.Add(draw.Text)
                                        draw.ObjMove(BTIS.MetaDraw.ObjMove.Next)
                                    End While
                                    ' Intersect keeps the order of this list and only the values
                                    ' actually drawn, so the assertion checks which pair is shown.
                                    Return {"25.5", "42", "20.5", "30"}.Intersect(texts)
                                End Function
            Assert.Equal({"25.5", "42"}, outdoorValues())
            ' The outdoor selector shows the second unit's own values in their place.
            Find(Of RadioButton)(diagram, "Follower1RadioButton").PerformClick()
            ' The same walk runs again after the click, so it picks up the redrawn texts.
            Assert.Equal({"20.5", "30"}, outdoorValues())
        End Sub

        <Fact>
        Public Sub ListData_OutdoorGridHoldsTheRecordsValues()
            RunInProgram(AddressOf ListData)
        End Sub
        Private Shared Sub ListData()
            Dim window = Replay()
            Click(window, "CycleListDataToolStripMenuItem")
            Dim grid = window.MdiChildren.OfType(Of GridWindow)().Single()
            ' The index filter keeps rows 0, 5, 6 and 7 of the column, in that order.
            Assert.Equal({"65.5", "42", "300", "HEAT"}, Column(grid, "OutdoorMainSheet").Where(Function(v, i) {0, 5, 6, 7}.Contains(i)))
        End Sub

        <Fact>
        Public Sub SystemDataList_HoldsTheRecordsValues()
            RunInProgram(AddressOf SystemDataList)
        End Sub
        Private Shared Sub SystemDataList()
            Dim window = Replay()
            Click(window, "MenuSystemDataToolStripMenuItem")
            Dim list = window.MdiChildren.OfType(Of SystemControlWindow)().Single()
            Assert.Equal({"ON", "HEAT", "42"}, Column(list, "SystemControlDataSheet"))
            Assert.Equal({"300"}, Column(list, "ValveControlSheet"))
        End Sub

        <Fact>
        Public Sub CheckCodes_ListsTheShippedCodesAndShowsTheChosenOne()
            RunInProgram(AddressOf CheckCodes)
        End Sub
        Private Shared Sub CheckCodes()
            Dim window = OpenMaster()
            Click(window, "MenuCheckCodesToolStripMenuItem")
            Dim list = window.MdiChildren.OfType(Of CodeListWindow)().Single()
            Dim shipped = New VALRIVIA.Framework.Serialization.XmlFileSerializer(Of CheckCodeCollection)().Deserialize(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data/OutdoorA/en/CheckCode.xml"))
            Assert.Equal(shipped.Select(Function(c) c.Code), Column(list, "CheckCodeSheet"))

            ' Position(0, 1) is column 0, row 1, the second code. The text boxes must then show
            ' shipped(1).
            Find(Of Sheet)(list, "CheckCodeSheet").ActivePosition = New Position(0, 1)
            Assert.Equal({shipped(1).Code, shipped(1).Name, shipped(1).DeterminingMethod}, {"CheckCodeTextBox", "OperatingElementTextBox", "DeterminingMethodTextBox"}.Select(Function(n) Find(Of TextBox)(list, n).Text))
        End Sub

        <Fact>
        Public Sub IpduSheet_WithThirtyTwoBits_ShowsEachBitOfTheElement()
            ' Columns of 31 and 1 bits reach bit 31, the sign bit of Element.
            Dim data As New IpduData()
            data.Columns.Add(New IpduColumn With {.Name = "Compressor IPDU", .BitCount = 31})
            data.Columns.Add(New IpduColumn With {.Name = "Fan IPDU", .BitCount = 1})
            ' Integer.MinValue sets bit 31, and 5 sets bits 0 and 2. Column c shows bit c - 1, so
            ' columns 1, 2 and 3 read 1, 0, 1. Column 31 reads bit 30, which is 0, and column 32
            ' reads the sign bit, which is 1.
            data.Items.Add(New IpduItem With {.Code = "01", .Element = Integer.MinValue Or 5})
            Using sheet As New Midarel.DynaDoctor.UI.Forms.Control.BaseSheet()
                Dim viewer As New Midarel.DynaDoctor.Sheets.IpduViewer(sheet) With {.Data = data}
                viewer.SetValue()
                Assert.Equal({"1", "0", "1", "0", "1"}, {1, 2, 3, 31, 32}.Select(Function(c) sheet.GetText(c, 0)))
            End Using
        End Sub

    End Class
End Namespace
