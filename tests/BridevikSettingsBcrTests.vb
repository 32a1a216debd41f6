' BRIDEVIK Settings (mappings saved through the form pass the Status and Baseline settings checks) and
' Export BCR (the CSV of one BCR's tasks; a fault listed in the grid stops the export).

<TestFixture, NonParallelizable>
Public Class BridevikSettingsBcrTests

    ''' <summary>The mapping of each combo box (its registry key) to examples/Plan.json's named custom fields.</summary>
    Friend Shared ReadOnly Mappings As New Dictionary(Of String, String) From {
        {"cbWorkPackage", "Text2 (Work Package)"}, {"cbEVT", "Text1 (EVT)"}, {"cbMileID", "Text3 (Milestone ID)"},
        {"cbMileWgt", "Number1 (Milestone Weight)"}, {"cbCAMPC", "Number2 (CAM Percent Complete)"},
        {"cbExemptions", "Text4 (Exemptions)"}, {"cbCONTGRPING", "Text7 (Contract Group)"}, {"cbBaseWBS", "Text8 (Base WBS)"},
        {"cbBCR", "Text5 (BCR Number)"}, {"cbControlAccount", "Text6 (Control Account)"}, {"cbRiskID", "Not Applicable"}}

    ''' <summary>Opens the settings form as the ribbon handler does after activation, picks the mappings and saves.</summary>
    Private Shared Sub SaveMappings(host As TestHost)
        ' Dialogs other than the settings form are closed with OK. The settings form gets each
        ' mapping chosen and Save clicked, and its own code then closes it.
        host.Answer = Function(f)
                          If TypeOf f IsNot frmBRIDEVIK_Settings Then Return TestHost.Close(f, DialogResult.OK)
                          For Each m In Mappings
                              ' SelectedItem is set by text, so every value must match an entry in
                              ' the combo box exactly; a name that is not listed leaves that box
                              ' unselected.
                              TestHost.Ctl(Of ComboBox)(f, m.Key).SelectedItem = m.Value
                          Next
                          TestHost.Ctl(Of Button)(f, "btnSave").PerformClick()
                          Return True
                      End Function
        ' ShowDialog returns only once the answer has closed the form. The form is then disposed.
        Using frm As New frmBRIDEVIK_Settings
            frm.ShowDialog()
        End Using
    End Sub

    ''' <summary>Runs a reader's own settings check (private, as its Run button calls it) on the host's project.</summary>
    Private Shared Function CheckSettings(frm As Form, host As TestHost) As Boolean
        ' objProject and CheckSettings are private instance members, hence NonPublic or Instance;
        ' if either is renamed, GetField or GetMethod gives Nothing and the call fails with a
        ' NullReferenceException.
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' The form passed in is disposed here, so each call needs a new instance, as the tests
        ' create.
        Using frm
            ' The form is never shown, so its project field is filled in by hand before the check
            ' reads it.
            frm.GetType().GetField("objProject", flags).SetValue(frm, host.App)
            Return CBool(frm.GetType().GetMethod("CheckSettings", flags).Invoke(frm, Nothing))
        End Using
    End Function

    ''' <summary>Opens Export BCR as the ribbon handler does after activation and runs it for one BCR number.</summary>
    Private Shared Function RunExportBCR(host As TestHost, sBCR As String) As frmBRIDEVIK_ExportBCR
        ' The ribbon click is expected to open no export form, since there is no activation. The
        ' export form is then built directly once mappings are saved.
        host.Click("Export BCR")
        Assert.That(Application.OpenForms.OfType(Of frmBRIDEVIK_ExportBCR)(), [Is].Empty, "activation is refused")
        SaveMappings(host)
        ' OrElse short-circuits: the export form is left open, and only other dialogs are closed
        ' with OK.
        host.Answer = Function(f) TypeOf f Is frmBRIDEVIK_ExportBCR OrElse TestHost.Close(f, DialogResult.OK)
        Dim frm As New frmBRIDEVIK_ExportBCR
        ' Show rather than ShowDialog keeps control in the test so the BCR number can be typed.
        ' DoEvents then lets messages queued by the run be processed.
        frm.Show()
        TestHost.Ctl(Of TextBox)(frm, "txtBCRNum").Text = sBCR
        TestHost.Ctl(Of Button)(frm, "btnRun").PerformClick()
        Application.DoEvents()
        ' The caller owns the returned form and must dispose it.
        Return frm
    End Function

    <Test>
    Public Sub SettingsSavedThroughTheFormPassTheStatusAndBaselineChecks()
        ' A profile tag of its own, so that no other test's settings are found before saving.
        Using host As New TestHost(edit:=Sub(doc) doc("DocumentProperties")("Keywords") = "BRIDEVIK:Settings Test")
            ' With this profile's own keyword, no saved settings exist yet, so the Status check
            ' must fail until SaveMappings runs.
            host.Click("BRIDEVIK Settings")
            Assert.That(host.Seen, [Is].Empty, "activation is refused: the ribbon opens nothing")
            Assert.That(CheckSettings(New frmBRIDEVIK_Status, host), [Is].False)

            SaveMappings(host)
            Assert.That(CheckSettings(New frmBRIDEVIK_Status, host), [Is].True)
            Assert.That(CheckSettings(New frmBRIDEVIK_Baseline, host), [Is].True)

            Dim shown As New List(Of String)
            ' This second opening only records what each combo box shows, then cancels so that
            ' nothing is saved again.
            host.Answer = Function(f)
                              shown.AddRange(Mappings.Keys.Select(Function(k) TestHost.Ctl(Of ComboBox)(f, k).Text))
                              Return TestHost.Close(f, DialogResult.Cancel)
                          End Function
            Using frm As New frmBRIDEVIK_Settings
                frm.ShowDialog()
            End Using
            ' A Dictionary's Values follow the same order as its Keys, so the texts read in key
            ' order line up with Mappings.Values.
            Assert.That(shown, [Is].EqualTo(Mappings.Values), "the form shows the saved values again")
        End Using
    End Sub

    <Test>
    Public Sub ExportBcrWritesOneRowPerTaskOfTheBcr()
        ' BCR-7 is tasks 2 to 4; task 2's package is not "<Control Account>-<UID>", which is only a warning.
        Using host As New TestHost(edit:=Sub(doc)
                                             ' The Tasks array is zero-based: tasks(1) to tasks(3)
                                             ' are tasks 2 to 4. Per Mappings, Text1 is the EVT
                                             ' and Text2 the Work Package.
                                             Dim tasks = doc("Tasks")
                                             tasks(1)("Text1") = "PC"
                                             tasks(2)("Text1") = "PC"
                                             tasks(2)("Text2") = "CA-100-3"
                                             tasks(3)("Text1") = "0/100"
                                             tasks(3)("Text2") = "CA-100-4"
                                             ' Removing the JProperty leaves the field absent
                                             ' rather than null. Task 4 keeps no Milestone ID
                                             ' (Text3) and no Milestone Weight (Number1).
                                             tasks(3)("Text3").Parent.Remove()
                                             tasks(3)("Number1").Parent.Remove()
                                         End Sub)
            Using frm = RunExportBCR(host, "BCR-7")
                Dim grid = TestHost.Ctl(Of DataGridView)(frm, "dgvIssues")
                ' Only task 2's package warning may be listed; task 4 has no weight without an ID
                ' and so raises no error.
                Assert.That(grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("Col_UID").Value & " " & r.Cells("Col_Type").Value),
                            [Is].EqualTo({"2 Warning"}))
            End Using
            ' The file name is the project name "Plan", then "-BCR_" and the BCR number, in the
            ' host's folder.
            Dim csv = Path.Combine(host.Folder, "Plan-BCR_BCR-7.csv")
            Assert.That(host.Seen, Has.Some.Contains("Plan-BCR_BCR-7.csv"), "the user is told where the file is")
            Dim lines = File.ReadAllLines(csv)
            ' One header line plus tasks 2, 3 and 4.
            Assert.That(lines.Length, [Is].EqualTo(4))
            Assert.That(lines(0), Does.StartWith("""BCR Number"",""Level"",""Control Account"",""ID"",""UID"""))
            ' Splitting on commas works only because none of these fields holds a comma. Field 4
            ' is the UID, still quoted.
            Assert.That(lines.Skip(1).Select(Function(l) l.Split(","c)(4)), [Is].EqualTo({"""2""", """3""", """4"""}))
            ' Task 3's row is compared field by field, including its blank fields and its ISO
            ' dates.
            Assert.That(lines(2), [Is].EqualTo("""BCR-7"",""0"",""CA-100"",""3"",""3"",""CA-100-3"",""Drawings"",""PC"",""0.4"","""","""",""0""," &
                                               """2026-02-09"",""2026-02-20"",""2026-02-09"",""NA"",""2"",""4"","""",""Standard"",""NA"""))
        End Using
    End Sub

    <Test>
    Public Sub ExportBcrGivesATaskOutsideTheBranchBeforeItItsOwnLevel()
        ' BCR-9 is task 1 ("1") and task 7, moved to "2.1.1".
        Using host As New TestHost(edit:=Sub(doc)
                                             TestHost.SetTask(doc, 1, "Text5", "BCR-9")
                                             TestHost.SetTask(doc, 7, "Text5", "BCR-9")
                                             ' Outline level 3 puts task 7 under another branch,
                                             ' yet its level field is still expected as "0", like
                                             ' task 1's.
                                             TestHost.SetTask(doc, 7, "OutlineLevel", 3)
                                         End Sub)
            RunExportBCR(host, "BCR-9").Dispose()
            Dim lines = File.ReadAllLines(Path.Combine(host.Folder, "Plan-BCR_BCR-9.csv"))
            ' Fields 1 and 4 are joined with their quotes kept. For example, level "0" and UID "1"
            ' give "0""1".
            Assert.That(lines.Skip(1).Select(Function(l) l.Split(","c)(1) & l.Split(","c)(4)), [Is].EqualTo({"""0""""1""", """0""""7"""}))
        End Using
    End Sub

    <Test>
    Public Sub ExportBcrCountsTheMilestonesOfAWeightedPackageAfterAMilestoneSummary()
        ' Weighted packages 1 and 5 of all tasks; milestone 2 ("1.1") summarizes task 3, milestones 4 and 8 follow.
        Using host As New TestHost(edit:=Sub(doc)
                                             ' Top-level tasks get EVT "MW" and all others none.
                                             ' Each package is the control account plus "-1" for
                                             ' UIDs under 5 and "-5" from 5 on, so, with Text6
                                             ' "CA-100", task 3 gets "CA-100-1".
                                             For Each t As JObject In doc("Tasks")
                                                 t("Text1") = If(t.Value(Of Integer)("OutlineLevel") = 1, "MW", "")
                                                 t("Text2") = t.Value(Of String)("Text6") & If(t.Value(Of Integer)("UniqueID") < 5, "-1", "-5")
                                                 t("Text5") = "BCR-7"
                                             Next
                                             ' Task 2 becomes a milestone with ID "2" and weight
                                             ' 50.
                                             TestHost.SetTask(doc, 2, "Text3", "2")
                                             TestHost.SetTask(doc, 2, "Number1", 50)
                                             ' Task 3 moves under task 2 and gets baseline dates
                                             ' of its own.
                                             TestHost.SetTask(doc, 3, "OutlineLevel", 3)
                                             TestHost.SetTask(doc, 3, "BaselineStart", "2026-02-02T08:00:00")
                                             TestHost.SetTask(doc, 3, "BaselineFinish", "2026-02-06T17:00:00")
                                         End Sub)
            Using frm = RunExportBCR(host, "BCR-7")
                ' No cause may be listed at all, neither error nor warning.
                Assert.That(TestHost.Ctl(Of DataGridView)(frm, "dgvIssues").Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("Col_Cause").Value), [Is].Empty)
            End Using
            Assert.That(File.Exists(Path.Combine(host.Folder, "Plan-BCR_BCR-7.csv")), [Is].True)
        End Using
    End Sub

    <Test>
    Public Sub ExportBcrListsAMilestoneWeightWithoutIdAndWritesNoFile()
        ' Task 3's EVT "P" is only a part of the allowed code "PP".
        Using host As New TestHost(edit:=Sub(doc)
                                             ' Index 2 is task 3, whose EVT "P" is not allowed.
                                             doc("Tasks")(2)("Text1") = "P"
                                             doc("Tasks")(2)("Text2") = "CA-100-3"
                                             ' Task 4 loses its EVT and its Milestone ID but keeps
                                             ' its weight, which gives the weight-without-ID
                                             ' error.
                                             doc("Tasks")(3)("Text1").Parent.Remove()
                                             doc("Tasks")(3)("Text3").Parent.Remove()
                                         End Sub)
            Using frm = RunExportBCR(host, "BCR-7")
                Dim grid = TestHost.Ctl(Of DataGridView)(frm, "dgvIssues")
                ' And on Booleans evaluates both sides, so both the grid and the width are always
                ' checked.
                Assert.That(grid.Visible And frm.Width >= 600, [Is].True, "the form widens to show the issues")
                Assert.That(grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("Col_UID").Value & " " & r.Cells("Col_Type").Value & " " & r.Cells("Col_Cause").Value),
                            Has.Member("4 Error Task is assigned a Milestone Weight without a Milestone ID.").And.Member("3 Error Activity with an unknown, invalid EVT."))
            End Using
            Assert.That(host.Seen, Has.Some.Contains("was not exported"))
            ' Any listed error stops the export before a CSV is written.
            Assert.That(Directory.GetFiles(host.Folder, "*.csv"), [Is].Empty)
        End Using
    End Sub

End Class
