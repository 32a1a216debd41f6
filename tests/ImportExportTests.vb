' Import Baseline EV, Import Status and Export Status: each run through its form's button, with the workbook
' picked in the file dialog and read through the Excel stand-in.

<TestFixture, NonParallelizable>
Public Class ImportExportTests

    ''' <summary>
    ''' Registry application name under which the status form keeps its options; the import test
    ''' reads the ckSetPhyPC choice back from it to show that the checkbox was saved.
    ''' </summary>
    Private Const StatusApp As String = "BRIDEVIK Utilites - Import/Export Status"

    ''' <summary>The BRIDEVIK field settings as the settings form saves them ("Field (Alias)").</summary>
    Private Shared Sub SaveSettings(Optional contract As String = "Not Applicable", Optional evt As String = "Text1 (EVT)")
        ' Starts from the mapping table shared with BridevikSettingsBcrTests, so both fixtures
        ' write the same keys under SharedFlds_BRIDEVIKUtils; only the EVT and contract-group
        ' entries take the parameters.
        For Each m In BridevikSettingsBcrTests.Mappings
            ' Values use the settings form's "Field (Alias)" text, so passing an alias the
            ' schedule does not carry, as the mismatch test does with "Text1 (Earned Value)", is
            ' how a test gets the "Settings are not valid" stop.
            SaveSetting("SharedFlds_BRIDEVIKUtils", "Options", m.Key, If(m.Key = "cbEVT", evt, If(m.Key = "cbCONTGRPING", contract, m.Value)))
        Next
    End Sub

    ''' <summary>
    ''' Writes the input workbook into the host's folder: the first array becomes the header row and
    ''' each later array one data row, so a row such as {99, 10} fills only its first two columns.
    ''' </summary>
    Private Shared Function Workbook(host As TestHost, ParamArray rows As Object()()) As String
        Dim file = Path.Combine(host.Folder, "In.xlsx")
        Using wb As New XLWorkbook()
            Dim ws = wb.AddWorksheet("Sheet1")
            For r = 0 To rows.Length - 1
                For c = 0 To rows(r).Length - 1
                    ' Excel cells are 1-based, hence r + 1 and c + 1; Nothing entries are skipped
                    ' so those cells stay blank rather than holding an empty value.
                    If rows(r)(c) IsNot Nothing Then ws.Cell(r + 1, c + 1).Value = rows(r)(c)
                Next
            Next
            ' The file must exist before the form runs, since the dialog answer hands over this
            ' path; the import test later reopens the same file to read what the form wrote into
            ' it.
            wb.SaveAs(file)
        End Using
        Return file
    End Function

    ''' <summary>
    ''' Opens the form as the ribbon click does after activation, lets prepare set its controls, clicks Run,
    ''' picks file in the file dialog and closes message boxes; closes the form if the run left it open.
    ''' </summary>
    Private Shared Sub Run(host As TestHost, frm As Form, Optional file As String = Nothing, Optional prepare As Action(Of Form) = Nothing)
        ' Every modal window the run opens passes through this function: the form under test is
        ' driven, the two file-pick dialogs get the workbook path, and any other window, such as a
        ' message box, is closed with OK.
        host.Answer = Function(f)
                          ' prepare runs before btnRun is clicked, so combo and checkbox choices
                          ' are already set when the run reads them.
                          If f Is frm Then Return SmallJobsTests.Drive(f, Sub()
                                                                          If prepare IsNot Nothing Then prepare(f)
                                                                          TestHost.Ctl(Of Button)(f, "btnRun").PerformClick()
                                                                      End Sub)
                          ' Dialogs are matched by caption; a file dialog with any other caption
                          ' falls through to the OK branch. When file is Nothing, the mismatch
                          ' test expects no such dialog at all.
                          If f.Text = "Please select the Excel baseline EV file" OrElse f.Text = "Please select the Excel status file" Then Return InspectScheduleTests.PickFile(f, file)
                          Return TestHost.Close(f, DialogResult.OK)
                      End Function
        ' ShowDialog blocks until the form is closed, which is why every interaction is set up in
        ' host.Answer beforehand.
        frm.ShowDialog()
        ' Called only after the modal run has ended, so an error kept while driving the form fails
        ' this test.
        SmallJobsTests.Rethrow()
    End Sub

    <Test>
    Public Sub BaselineImportSetsFieldsAndReportsUnknownUID()
        Using host As New TestHost()
            SaveSettings()
            ' UID 3 has blank Milestone ID and Weight cells, UID 99 is not in the schedule, and
            ' UID 4 fills every column with milestone "5" and weight 50.
            Dim file = Workbook(host, {"UID", "WBS", "EVT", "Milestone ID", "Weight", "Base WBS", "Exemptions"},
                                {3, "1.2", "PP", Nothing, Nothing, "B-1.2", "X1"},
                                {99, "9.9", "PC"},
                                {4, "1.3", "MW", "5", 50, "B-1.3"})
            Run(host, New frmBRIDEVIK_Baseline, file)
            ' The unknown UID is reported by UID and WBS, yet tasks 3 and 4 are still updated, so
            ' one bad row does not stop the import.
            Assert.That(host.Seen, Has.Some.Contains("UID 99, WBS 9.9"))
            Dim t3 = host.Task(3), t4 = host.Task(4), f = host.App
            ' The expected values show the column-to-field mapping: EVT to Text1, Base WBS to
            ' Text8, Exemptions to Text4 and Milestone ID to Text3; UID 3's blank milestone cell
            ' gives an empty Text3.
            Assert.That({t3.GetField(f.FieldNameToFieldConstant("Text1")), t3.GetField(f.FieldNameToFieldConstant("Text8")),
                         t3.GetField(f.FieldNameToFieldConstant("Text4")), t3.GetField(f.FieldNameToFieldConstant("Text3"))},
                        [Is].EqualTo({"PP", "B-1.2", "X1", ""}))
            ' Weight 50 lands in Number1 and is read back as the text "50"; the milestone ID "5"
            ' goes to Text3.
            Assert.That({t4.GetField(f.FieldNameToFieldConstant("Text1")), t4.GetField(f.FieldNameToFieldConstant("Text3")),
                         t4.GetField(f.FieldNameToFieldConstant("Number1")), t4.GetField(f.FieldNameToFieldConstant("Text8"))},
                        [Is].EqualTo({"MW", "5", "50", "B-1.3"}))
        End Using
    End Sub

    <Test>
    Public Sub BaselineImportStopsWhenSettingsDoNotMatchSchedule()
        Using host As New TestHost()
            SaveSettings(evt:="Text1 (Earned Value)")
            ' No file is passed, because the run is expected to stop before any file dialog; the
            ' next two asserts check the message and the absence of a "select the Excel" caption.
            Run(host, New frmBRIDEVIK_Baseline)
            Assert.That(host.Seen, Has.Some.Contains("Settings are not valid"))
            Assert.That(host.Seen, Has.None.Contains("select the Excel"))
        End Using
    End Sub

    ''' <summary>
    ''' Plan.json with BRIDEVIK status: EVTs, CAM %C, actuals up to the status date (2026-03-06), milestone
    ''' IDs 0, contract codes CLIN1 (UIDs 2-4) and CLIN2 (UIDs 6-8).
    ''' </summary>
    Private Shared Sub Statused(doc As JObject)
        ' Every task gets milestone ID "0" first, which is the 0 in the second column of each
        ' expected CSV line.
        For Each t In doc("Tasks")
            t("Text3") = "0"
        Next
        ' UIDs 2 and 3 use the PC technique, and UID 3's finish is moved past the status date so
        ' it remains open in the export.
        TestHost.SetTask(doc, 2, "Text1", "PC")
        TestHost.SetTask(doc, 3, "Text1", "PC")
        TestHost.SetTask(doc, 3, "Finish", "2026-03-10T17:00:00")
        ' UID 4 is 0/100 with 100 CAM %C and its actual start and finish on the same day, so it
        ' exports as complete.
        TestHost.SetTask(doc, 4, "Text1", "0/100")
        TestHost.SetTask(doc, 4, "Number2", "100")
        TestHost.SetTask(doc, 4, "ActualStart", "2026-02-20T17:00:00")
        TestHost.SetTask(doc, 4, "ActualFinish", "2026-02-20T17:00:00")
        ' UID 6 is half done with only an actual start; UID 7 becomes LOE and UID 8 an unstarted
        ' 0/100.
        TestHost.SetTask(doc, 6, "Text1", "PC")
        TestHost.SetTask(doc, 6, "Number2", "50")
        TestHost.SetTask(doc, 6, "ActualStart", "2026-02-23T08:00:00")
        TestHost.SetTask(doc, 7, "Text1", "LOE")
        TestHost.SetTask(doc, 8, "Text1", "0/100")
    End Sub

    <Test>
    Public Sub ExportStatusBridevikWritesOneFilePerContractCode()
        Using host As New TestHost(edit:=AddressOf Statused)
            ' Setting contract grouping to Text7 splits the output into one CSV per code, with the
            ' code in brackets before the file name.
            SaveSettings(contract:="Text7 (Contract Group)")
            ' Index 1 of cbExpFormat picks the CSV layout checked here; index 0, used by the MPM
            ' test, writes MST and BCWP files instead.
            Run(host, New frmBRIDEVIK_Status With {.StatusSwitch = "STATUS EXPORT"}, prepare:=Sub(f) TestHost.Ctl(Of ComboBox)(f, "cbExpFormat").SelectedIndex = 1)
            ' Each line holds work package, milestone ID, two date pairs and a percent. UID 3's
            ' line has no actual finish and 40, while UID 4's line fills both actual dates and
            ' 100.
            Assert.That(File.ReadAllLines(Path.Combine(host.Folder, "[CLIN1] Plan-BRIDEVIK_STATUS.csv")), [Is].EqualTo({
                "WP-110,0,2026-02-02,2026-02-06,2026-02-02,2026-02-06,100", "WP-110,0,2026-02-09,2026-03-10,2026-02-09,,40",
                "WP-120,0,2026-02-20,2026-02-20,2026-02-20,2026-02-20,100"}))
            ' UID 6 exports its 50. The last two rows are unstarted, with empty actual columns and
            ' 0.
            Assert.That(File.ReadAllLines(Path.Combine(host.Folder, "[CLIN2] Plan-BRIDEVIK_STATUS.csv")), [Is].EqualTo({
                "WP-210,0,2026-02-23,2026-03-13,2026-02-23,,50", "WP-220,0,2026-03-16,2026-03-20,,,0", "WP-230,0,2026-03-20,2026-03-20,,,0"}))
        End Using
    End Sub

    <Test>
    Public Sub ExportStatusRefusesAnEvtThatIsOnlyPartOfACode()
        Using host As New TestHost(edit:=Sub(doc)
                                             Statused(doc)
                                             ' "LO" is a prefix of "LOE", so this checks that EVT
                                             ' codes are matched whole rather than by their start.
                                             TestHost.SetTask(doc, 7, "Text1", "LO")
                                         End Sub)
            SaveSettings()
            Dim frm As New frmBRIDEVIK_Status With {.StatusSwitch = "STATUS EXPORT"}
            Run(host, frm, prepare:=Sub(f) TestHost.Ctl(Of ComboBox)(f, "cbExpFormat").SelectedIndex = 1)
            ' The issues grid is read through the kept frm reference after Run has returned.
            Dim grid = TestHost.Ctl(Of DataGridView)(frm, "dgvIssues")
            ' Exactly one issue is expected, so UID 4's 0/100 and the other valid codes must pass
            ' and only UID 7 appear.
            Assert.That(grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("colUID").Value & " " & r.Cells("colError").Value),
                        [Is].EqualTo({"7 The assigned earned value technique of 'LO' is invalid"}))
        End Using
    End Sub

    <Test>
    Public Sub ExportStatusChecksTheActualFinishOfTheLastWeightedSummary()
        ' Build (UID 5) weights milestone Delivery (UID 8), which finished a day before Build did.
        Using host As New TestHost(edit:=Sub(doc)
                                             Statused(doc)
                                             For Each uid In {5, 8}
                                                 TestHost.SetTask(doc, uid, "Text2", "WP-200")
                                                 TestHost.SetTask(doc, uid, "ActualStart", If(uid = 5, "2026-02-23T08:00:00", "2026-03-05T17:00:00"))
                                                 TestHost.SetTask(doc, uid, "ActualFinish", If(uid = 5, "2026-03-06T17:00:00", "2026-03-05T17:00:00"))
                                             Next
                                             TestHost.SetTask(doc, 5, "Text1", "MW")
                                             ' Clearing UID 8's EVT and giving it milestone ID 8
                                             ' with 100 percent makes it the weighted detail of
                                             ' the MW summary.
                                             TestHost.SetTask(doc, 8, "Text1", Nothing)
                                             TestHost.SetTask(doc, 8, "Text3", "8")
                                             TestHost.SetTask(doc, 8, "Number2", 100)
                                         End Sub)
            SaveSettings()
            Dim frm As New frmBRIDEVIK_Status With {.StatusSwitch = "STATUS EXPORT"}
            Run(host, frm, prepare:=Sub(f) TestHost.Ctl(Of ComboBox)(f, "cbExpFormat").SelectedIndex = 1)
            Dim grid = TestHost.Ctl(Of DataGridView)(frm, "dgvIssues")
            ' Only the summary is flagged; UID 8 itself raises no issue.
            Assert.That(grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("colUID").Value & " " & r.Cells("colError").Value),
                        [Is].EqualTo({"5 MW/MWPC Summary's Actual Finish doesn't match latest Actual Finish of its detail"}))
        End Using
    End Sub

    <Test>
    Public Sub ExportStatusMpmWritesMilestonesAndBcwp()
        Using host As New TestHost(edit:=AddressOf Statused)
            SaveSettings()
            ' Index 0 picks the MPM output, which first asks for the BCWP status period through a
            ' message the host records.
            Run(host, New frmBRIDEVIK_Status With {.StatusSwitch = "STATUS EXPORT"}, prepare:=Sub(f) TestHost.Ctl(Of ComboBox)(f, "cbExpFormat").SelectedIndex = 0)
            Assert.That(host.Seen, Has.Some.Contains("Status Period for BCWP"))
            Dim mst = File.ReadAllLines(Path.Combine(host.Folder, "Plan-MST_STATUS.csv"))
            ' Twelve lines are written, but only the first four are compared: a start ("-S") and
            ' complete ("-C") row per task, with Y and 100 when reached and N and 0 for UID 3's
            ' future finish.
            Assert.That(mst, Has.Length.EqualTo(12))
            Assert.That(mst.Take(4), [Is].EqualTo({"""WP-110"",""110-S"",,,,,""02/02/2026"",""Y"",100", """WP-110"",""110-C"",,,,,""02/06/2026"",""Y"",100",
                                                  """WP-110"",""110-S"",,,,,""02/09/2026"",""Y"",100", """WP-110"",""110-C"",,,,,""03/10/2026"",""N"",0"}))
            ' BCWP rows hold work package, a six-digit period and percent, and only tasks with
            ' progress appear: 100, 40 and 50.
            Assert.That(File.ReadAllLines(Path.Combine(host.Folder, "Plan-BCWP_STATUS.csv")), [Is].EqualTo({
                """WP-110"",""202603"",""100"",", """WP-110"",""202603"",""40"",", """WP-210"",""202603"",""50"","}))
        End Using
    End Sub

    <Test>
    Public Sub ImportStatusUpdatesTasksAndReportsBadValues()
        Using host As New TestHost()
            SaveSettings()
            ' UID 3 sets percent 60, a forecast finish and "12d". UID 6 has a non-numeric percent
            ' and an elapsed duration. 99 is unknown, "X9" is no number, UID 8 has a comma
            ' decimal, and UID 7 is fully actualized.
            Dim file = Workbook(host, {"UID", "CAM %C", "Forecast Start", "Forecast Finish", "Actual Start", "Actual Finish", "Duration"},
                                {3, 60, Nothing, #3/12/2026 5:00:00 PM#, Nothing, Nothing, "12d"},
                                {6, "abc", Nothing, Nothing, #2/23/2026 8:00:00 AM#, Nothing, "3 edays"},
                                {99, 10},
                                {"X9", 10},
                                {8, Nothing, Nothing, Nothing, Nothing, Nothing, "1,5d"},
                                {7, 100, Nothing, Nothing, #3/2/2026 8:00:00 AM#, #3/5/2026 5:00:00 PM#})
            Dim frm As New frmBRIDEVIK_Status With {.StatusSwitch = "STATUS IMPORT"}
            ' Checking ckSetPhyPC makes the import also set physical percent complete, which the
            ' t3 and t7 asserts read.
            Run(host, frm, file, Sub(f) TestHost.Ctl(Of CheckBox)(f, "ckSetPhyPC").Checked = True)

            Dim t3 = host.Task(3), t6 = host.Task(6), t7 = host.Task(7), camPC = host.App.FieldNameToFieldConstant("Number2")
            ' Durations compare in minutes at 480 per day, so "12d" must become 12 * 480 = 5760.
            Assert.That({t3.GetField(camPC), t3.PhysicalPercentComplete, t3.Finish, t3.Duration}, [Is].EqualTo(New Object() {"60", 60, #3/12/2026 5:00:00 PM#, 12 * 480}))
            ' UID 6's bad percent leaves CAM %C at "0" while its actual start still applies, and
            ' its duration stays 15 * 480 = 7200 because "3 edays" is reported instead of applied.
            Assert.That({t6.GetField(camPC), t6.ActualStart, t6.Duration}, [Is].EqualTo(New Object() {"0", #2/23/2026 8:00:00 AM#, 15 * 480}))
            Assert.That({t7.GetField(camPC), t7.PhysicalPercentComplete, t7.ActualStart, t7.ActualFinish}, [Is].EqualTo(New Object() {"100", 100, #3/2/2026 8:00:00 AM#, #3/5/2026 5:00:00 PM#}))

            ' The form writes results back into the input workbook: column 8 holds each row's
            ' messages, empty for a clean row, and other columns echo applied values such as "12
            ' days" in column 15.
            Using wb As New XLWorkbook(file)
                Dim ws = wb.Worksheet(1)
                Assert.That({ws.Cell(2, 8).GetString(), ws.Cell(2, 9).GetString(), ws.Cell(2, 10).GetString(), ws.Cell(2, 15).GetString()}, [Is].EqualTo({"", "3", "60", "12 days"}))
                Assert.That(ws.Cell(2, 12).GetDateTime(), [Is].EqualTo(#3/12/2026 5:00:00 PM#))
                Assert.That(ws.Cell(3, 8).GetString(), Does.Contain("'abc' is not a number").And.Contain("'3 edays' is elapsed"))
                Assert.That(ws.Cell(4, 8).GetString(), Does.Contain("not in the schedule"))
                Assert.That(ws.Cell(5, 8).GetString(), Does.Contain("'X9' is not a number"))
                Assert.That(ws.Cell(6, 8).GetString(), Does.Contain("'1,5d' is not a duration"))
                Assert.That(ws.Cell(7, 14).GetDateTime(), [Is].EqualTo(#3/5/2026 5:00:00 PM#))
            End Using

            Dim grid = TestHost.Ctl(Of DataGridView)(frm, "dgvIssues")
            ' The grid lists UIDs as text in ascending order, not sheet order; "0" is expected for
            ' the "X9" row, whose UID could not be read.
            Assert.That(grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("colUID").Value), [Is].EqualTo({"0", "6", "8", "99"}))
            Assert.That(GetSetting(StatusApp, "Options", "ckSetPhyPC"), [Is].EqualTo("True"))
        End Using
    End Sub

End Class
