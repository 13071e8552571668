Imports Midarel.DynaDoctor.Entity
Imports Xunit

Namespace Jobs
    ''' <summary>
    ''' Jobs that only the shipped data opens: the renewal menu of an equipment that allows it, the
    ''' capacity group choice of a model with two groups and the Japanese language. MasterWindow is
    ''' opened behind the licence, in a domain that reads the program's settings, for the unit chosen
    ''' through MenuWindow's own handler.
    ''' </summary>
    Public Class ShippedDataJobTests

        <Fact>
        Public Sub RenewalMenuOfOutdoorAMarksTheTypeLabel()
            RunInProgram(AddressOf ChooseRenewal)
        End Sub

        <Fact>
        Public Sub CapacityGroupChosenAtStartIsTheUnitsGroup()
            RunInProgram(AddressOf ReadGroup)
        End Sub

        <Fact>
        Public Sub JapaneseChosenInTheLanguagesMenuShowsAfterARestart()
            RunInProgram(AddressOf ChooseJapanese)
        End Sub

        Private Shared Sub ChooseRenewal()
            Dim window = OpenMaster("Outdoor A")
            Dim system = MenuItem(window, "MenuSystemToolStripMenuItem")
            Dim type = MenuItem(window, "TypeToolStripStatusLabel")
            ' Auto (the start's choice) takes the unit's renewal flag, which the record sets, after three equal readings
            ' (the records at positions 0 to 2); Normal and Renewal override it.
            Browse(window, WriteRecord())
            Dim first = type.Text
            window.ScrollPosition = 1
            window.ScrollPosition = 2
            Dim judged = type.Text
            Click(window, "MenuSystemNormalToolStripMenuItem")
            Dim normal = type.Text
            Click(window, "MenuSystemRenewalToolStripMenuItem")
            Assert.Equal("True|Outdoor A|Outdoor AR|Outdoor A|Outdoor AR|", String.Join("|", system.Available, first, judged, normal, type.Text, String.Join("|", Messages)))
        End Sub

        Private Shared Sub ChooseJapanese()
            ' The menu is offered (hidden mode, both cultures ship), tells that the change waits for the next
            ' start, and a window opened after the start's language step shows its Japanese text.
            Dim window = OpenMaster("Outdoor A", Permissions.Hidden)
            Dim japanese = MenuItem(window, "MenuLanguagesJapaneseToolStripMenuItem")
            Dim offered = japanese.Available
            japanese.PerformClick()
            ' As Startup does when the menu closes and when the program starts again.
            window.Parameter.Determine()
            Preference.Language = window.Parameter.Language.Current
            Using dialog As New WaitDialog()
                dialog.Show()
                Assert.Equal("True|ja|お待ちください|The language changes at the next start.", offered & "|" & Preference.Language & "|" & dialog.Text & "|" & String.Join("|", Messages))
            End Using
        End Sub

        Private Shared Sub ReadGroup()
            ' Outdoor B's model has two groups: the dialog opens, its second row is clicked and OK pressed.
            AnswerCapacityGroup(1)
            Dim window = OpenMaster("Outdoor B")
            Assert.Equal("True|2|", MenuItem(window, "MenuSelectModelToolStripMenuItem").Available & "|" & window.Parameter.SystemUnit.Group & "|" & String.Join("|", Messages))
        End Sub

    End Class
End Namespace
