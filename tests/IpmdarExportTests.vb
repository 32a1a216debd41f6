''' <summary>
''' Runs the IPMDAR export end to end. Each test writes a settings profile to the registry, edits
''' Plan.json through TestHost, opens the export form, exports in hours into a fresh folder, and
''' then reads the written JSON tables or the issues grid. SaveProfile runs before the host is
''' created so the form loads that profile as the last used one, which Export asserts. Schedule
''' supplies the early and late dates, planning levels, a critical flag and a need date that the
''' tables rely on, and individual tests layer their own edits on top. A failed validation is
''' checked by an empty output folder.
''' </summary>
<TestFixture, NonParallelizable>
Public Class IpmdarExportTests

    ''' <summary>
    ''' Profile name under the IPMDAR_Settings section; Export asserts that the form selected it,
    ''' ignoring case.
    ''' </summary>
    Private Const Profile As String = "IPMDAR Test"

    ''' <summary>Writes the profile as the settings form saves it (control name, value) and makes it the last used one.</summary>
    Private Shared Sub SaveProfile()
        ' Deleting the key first clears values left by other tests, such as cbEVT or a blanked
        ' cbTaskSubtype, so each test starts from exactly this list; False means a missing key
        ' raises no error.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\VB and VBA Program Settings\IPMDAR_Settings\Profile: " & Profile, False)
        ' Control name and value pairs, as the settings form stores them: subtype in Text10,
        ' planning level in Text9, critical path in Flag1, three task custom fields and one
        ' project field.
        Dim values = {"cbSecurityMarking", "UNCLASSIFIED", "cbContractor_IDType", "DUNS+4", "txtContractor_IDCode", "123456789-1234", "chkEVMS", "False",
                      "cbTaskSubtype", "Text10", "cbPlanningLevel", "Text9", "cbCriticalPath", "Flag1",
                      "txtTaskField1_Name", "Contract Group", "cbTaskField1_Field", "Text7", "txtTaskField1_Comments", "CLIN",
                      "txtTaskField2_Name", "EVT", "cbTaskField2_Field", "Text1", "chkTaskField2_Desc", "True", "txtTaskField2_Comments", "Task Field Comments",
                      "txtTaskField3_Name", "Need Date", "cbTaskField3_Field", "Date1",
                      "txtProjField1_Name", "Program Code", "txtProjField1_Value", "PX-1", "txtProjField1_Comments", "Project Field Comments"}
        ' Step 2 walks the pairs, so the list must keep an even length.
        For i = 0 To values.Length - 1 Step 2
            SaveSetting("IPMDAR_Settings", "Profile: " & Profile, values(i), values(i + 1))
        Next
        SaveSetting("IPMDAR_Settings", "LastUsedProf", "LastUsedProf", Profile)
    End Sub

    ''' <summary>Plan.json with early/late dates, planning levels (task 7 a planning package, which warns), task 3 critical and task 2's need date (Date1).</summary>
    Private Shared Sub Schedule(doc As JObject)
        ' Copying start and finish into the early and late dates gives every task these dates,
        ' which TaskScheduleData is built from.
        For Each t As JObject In doc("Tasks")
            t("EarlyStart") = t("Start") : t("EarlyFinish") = t("Finish") : t("LateStart") = t("Start") : t("LateFinish") = t("Finish")
            ' UIDs 2, 3 and 6 become work packages; the others get no planning level here.
            If {2, 3, 6}.Contains(CInt(t("UniqueID"))) Then t("Text9") = "WORK_PACKAGE"
        Next
        ' Index 6 is the seventh task, the one the expected warning and the Tasks row call UID 7.
        doc("Tasks")(6)("Text9") = "PLANNING_PACKAGE"
        ' Index 2 marks the task that OnCriticalPath later reports as the only critical one, "3".
        doc("Tasks")(2)("Flag1") = True
        ' Index 1 gives task 2 the need date that appears as its FIELD_03 value.
        doc("Tasks")(1)("Date1") = "2026-02-10T17:00:00"
    End Sub

    ''' <summary>Opens the form as the ribbon handler does after activation, exports in hours into a new folder, and returns that folder.</summary>
    Private Shared Function Export(host As TestHost) As String
        ' Issue lists stay open to be read; everything else is answered.
        host.Answer = Function(f) TypeOf f Is frmIPMDAR_Issues OrElse TestHost.Close(f, DialogResult.OK)
        Dim form As New frmIPMDAR
        form.Show()
        ' Fails early if the profile written by SaveProfile was not picked up as the last used
        ' one.
        Assert.That(TestHost.Ctl(Of ComboBox)(form, "cbProfile").Text, [Is].EqualTo(Profile).IgnoreCase)
        Dim folder = Path.Combine(host.Folder, "out")
        Directory.CreateDirectory(folder)
        TestHost.Ctl(Of TextBox)(form, "txtOutputFolder").Text = folder
        ' Written out as ReportingPeriodEndDate in DatasetMetadata.
        TestHost.Ctl(Of DateTimePicker)(form, "dtpReportingEndDate").Value = #3/6/2026#
        ' Choosing hours makes DurationUnitsID "HOURS" and puts durations, floats and lags in
        ' hours, such as 120 for Fabrication.
        TestHost.Ctl(Of RadioButton)(form, "rbHours").Checked = True
        TestHost.Ctl(Of Button)(form, "btnExport").PerformClick()
        ' DoEvents lets queued window messages run, so the issues form and messages are in place
        ' before the caller reads them.
        Application.DoEvents()
        Return folder
    End Function

    Private Shared Function Issues() As List(Of String)
        ' Single requires exactly one issues form to be open, so a run that shows none fails here.
        Dim grid = TestHost.Ctl(Of DataGridView)(Application.OpenForms.OfType(Of frmIPMDAR_Issues)().Single(), "dgvIssues")
        ' The grid's new-row placeholder is skipped; columns 1 and 3 are joined as "Warning:
        ' message".
        Return grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(1).Value) & ": " & CStr(r.Cells(3).Value)).ToList()
    End Function

    ''' <summary>The values of a row's columns, joined by spaces.</summary>
    Private Shared Function Cells(row As JToken, ParamArray keys() As String) As String
        ' A missing or null value joins as an empty string, so a top-level task's outline row
        ' reads "1  1" with two spaces.
        Return String.Join(" ", keys.Select(Function(k) CStr(row(k))))
    End Function

    <Test>
    Public Sub ExportWritesEveryTableOfTheSchedule()
        SaveProfile()
        Using host As New TestHost(edit:=AddressOf Schedule)
            ' In this host the ribbon click shows no message and opens no export form.
            host.Click("Export IPMDAR")
            Assert.That(host.Seen, [Is].Empty)
            Assert.That(Application.OpenForms.OfType(Of frmIPMDAR)(), [Is].Empty)

            Dim folder = Export(host)
            Assert.That(host.Seen, Has.Some.StartsWith("IPMDAR - Export: The IPMDAR files were written"))
            ' Cleared so the next assert only sees what the settings button opens.
            host.Seen.Clear()
            TestHost.Ctl(Of Button)(Application.OpenForms.OfType(Of frmIPMDAR)().Single(), "btnSettings").PerformClick()
            Assert.That(host.Seen, Has.Some.StartsWith("frmIPMDAR_Settings"), "the settings form opens from the export form")
            ' The planning-package warning is the only issue, and the files are still written, so
            ' a warning does not block the export.
            Assert.That(Issues(), [Is].EqualTo({"Warning: [UID 7] Task Planning Level is 'PLANNING_PACKAGE' with EVT not equal to 'PP'"}))

            Dim files = Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)).ToList()
            Assert.That(files, [Is].EquivalentTo({"DatasetMetadata.json", "SourceSoftwareMetadata.json", "ProjectScheduleData.json",
                "ProjectCustomFieldDefinitions.json", "ProjectCustomFieldValues.json", "Calendars.json", "CalendarWorkshifts.json",
                "CalendarExceptions.json", "Tasks.json", "TaskScheduleData.json", "TaskConstraints.json", "TaskOutlineStructure.json",
                "TaskRelationships.json", "TaskCustomFieldDefinitions.json", "TaskCustomFieldValues.json", "FileType.txt"}))
            Assert.That(File.ReadAllText(Path.Combine(folder, "FileType.txt")), [Is].EqualTo("IPMDAR_SCHEDULE_PERFORMANCE_DATASET/1.0"))
            Dim json As New Dictionary(Of String, JArray)
            For Each f In files.Where(Function(n) n.EndsWith(".json"))
                Dim bytes = File.ReadAllBytes(Path.Combine(folder, f))
                ' The first byte must be "[", so no UTF-8 byte order mark may precede the array.
                Assert.That(bytes(0), [Is].EqualTo(AscW("["c)), f & " starts without a byte order mark")
                json(Path.GetFileNameWithoutExtension(f)) = JArray.Parse(Text.Encoding.UTF8.GetString(bytes))
            Next
            ' Single makes a lookup fail if the key matches no row or more than one.
            Dim row = Function(table As String, key As String, value As String) json(table).Single(Function(r) CStr(r(key)) = value)

            Assert.That(Cells(json("DatasetMetadata")(0), "SecurityMarking", "ContractorIDCodeTypeID"), [Is].EqualTo("UNCLASSIFIED DUNS_PLUS_4"))
            Assert.That(CStr(json("DatasetMetadata")(0)("ReportingPeriodEndDate")), [Is].EqualTo("2026-03-06"))
            Assert.That(CStr(json("SourceSoftwareMetadata")(0)("Data_SoftwareComments")), [Is].EqualTo("Plan.mpp"))
            Assert.That(CStr(json("ProjectScheduleData")(0)("DurationUnitsID")), [Is].EqualTo("HOURS"))
            Assert.That(json("ProjectCustomFieldDefinitions").ToString(Newtonsoft.Json.Formatting.None), [Is].EqualTo("[{""CustomFieldID"":""FIELD_01"",""Name"":""Program Code"",""Comments"":null}]"))
            Assert.That(json("ProjectCustomFieldValues").ToString(Newtonsoft.Json.Formatting.None), [Is].EqualTo("[{""CustomFieldID"":""FIELD_01"",""Value"":""PX-1""}]"))

            Assert.That(json("Calendars").Select(Function(c) CStr(c("ID"))), [Is].EqualTo({"Standard", "Night Shift"}))
            Assert.That(CDec(row("CalendarWorkshifts", "CalendarID", "Standard")("MondayWorkHours")), [Is].EqualTo(8D))
            ' Work hours are minutes divided by 60, so 239 minutes give 239 / 60 ≈ 3.983, compared
            ' within a small tolerance.
            Assert.That(CDec(row("CalendarWorkshifts", "CalendarID", "Night Shift")("ThursdayWorkHours")), [Is].EqualTo(239D / 60).Within(0.0001D))
            Assert.That(CDec(row("CalendarWorkshifts", "CalendarID", "Night Shift")("FridayWorkHours")), [Is].EqualTo(0D))
            ' One exception in all: a Standard calendar day off with 0.0 work hours.
            Assert.That(json("CalendarExceptions").ToString(Newtonsoft.Json.Formatting.None), [Is].EqualTo("[{""CalendarID"":""Standard"",""ExceptionDate"":""2026-02-16"",""WorkHours"":0.0}]"))

            ' Types follow task order: summaries 1 and 5, milestones 4 and 8, and activities for
            ' the rest.
            Assert.That(json("Tasks").Select(Function(t) CStr(t("TaskTypeID"))), [Is].EqualTo({"SUMMARY", "ACTIVITY", "ACTIVITY", "MILESTONE", "SUMMARY", "ACTIVITY", "ACTIVITY", "MILESTONE"}))
            Assert.That(CStr(row("Tasks", "ID", "7")("TaskPlanningLevelID")), [Is].EqualTo("PLANNING_PACKAGE"))
            Dim fabrication = row("TaskScheduleData", "TaskID", "6")
            ' Fabrication keeps its own calendar, and its duration and float are in hours.
            Assert.That({CStr(fabrication("CalendarID")), CStr(fabrication("CurrentDuration")), CStr(fabrication("TotalFloatDuration"))}, [Is].EqualTo({"Night Shift", "120", "16"}))
            Assert.That(json("TaskScheduleData").Where(Function(t) CBool(t("OnCriticalPath"))).Select(Function(t) CStr(t("TaskID"))), [Is].EqualTo({"3"}))
            Assert.That(json("TaskConstraints").Select(Function(c) Cells(c, "TaskID", "ConstraintTypeID", "ConstraintDate")),
                        [Is].EqualTo({"4 FINISH_NO_EARLIER_THAN 2026-02-20", "8 DEADLINE 2026-03-27"}))
            ' Parents are given by ID, and the two summaries sit at level 1 with an empty parent.
            Assert.That(json("TaskOutlineStructure").Select(Function(o) Cells(o, "TaskID", "ParentTaskID", "Level")),
                        [Is].EqualTo({"1  1", "2 1 2", "3 1 2", "4 1 2", "5  1", "6 5 2", "7 5 2", "8 5 2"}))
            ' Only real links are listed, in predecessor order, with lags in hours.
            Assert.That(json("TaskRelationships").Select(Function(r) Cells(r, "PredecessorTaskID", "SuccessorTaskID", "RelationshipTypeID", "LagDuration")),
                        [Is].EqualTo({"2 3 FINISH_TO_START 0", "3 4 FINISH_TO_START 0", "4 6 FINISH_TO_START 8", "6 7 START_TO_START 80", "7 8 FINISH_TO_START 0"}))

            Assert.That(json("TaskCustomFieldDefinitions").ToString(Newtonsoft.Json.Formatting.None), [Is].EqualTo(
                "[{""CustomFieldID"":""FIELD_01"",""Name"":""Contract Group"",""Comments"":""CLIN""},{""CustomFieldID"":""FIELD_02"",""Name"":""EVT"",""Comments"":null}," &
                "{""CustomFieldID"":""FIELD_03"",""Name"":""Need Date"",""Comments"":null}]"))
            ' 13 values, fewer than 8 tasks times 3 fields, none empty or "NA", so blank custom
            ' fields are left out rather than written.
            Assert.That(json("TaskCustomFieldValues").Select(Function(v) CStr(v("Value"))), Has.Exactly(13).Items.And.None.Empty.And.None.EqualTo("NA"))
            ' With chkTaskField2_Desc on, the EVT field exports a description instead of a code,
            ' and Date1 is written as display text rather than an ISO date.
            Assert.That(json("TaskCustomFieldValues").Where(Function(v) CStr(v("TaskID")) = "2").Select(Function(v) Cells(v, "CustomFieldID", "Value")),
                        [Is].EqualTo({"FIELD_01 CLIN1", "FIELD_02 Percent Complete", "FIELD_03 2/10/26 5:00 PM"}))
        End Using
    End Sub

    <Test>
    Public Sub ShiftEndingAtMidnightCountsItsHoursOnWeekdaysAndDates()
        SaveProfile()
        Using host As New TestHost(edit:=Sub(doc)
                                             Schedule(doc)
                                             ' Calendar index 1 is Night Shift; this sets the end
                                             ' time of its first shift to midnight.
                                             doc("Calendars")(1)("Shifts")(0)(1) = "00:00"
                                         End Sub)
            Dim folder = Export(host)
            ' Thursday now counts 4 hours, one minute more than the 239 / 60 of the unedited
            ' calendar, so "00:00" is read as the end of the day, not its start.
            Assert.That(CDec(JArray.Parse(File.ReadAllText(Path.Combine(folder, "CalendarWorkshifts.json")))(1)("ThursdayWorkHours")), [Is].EqualTo(4D))
            ' The midnight end adds no exception rows for Night Shift.
            Assert.That(File.ReadAllText(Path.Combine(folder, "CalendarExceptions.json")), Does.Not.Contain("Night Shift"))
        End Using
    End Sub

    <Test>
    Public Sub SplitOfAnEvtFromALookupTableIsKept()
        SaveProfile()
        ' The EVT field becomes Text11, whose values come from a lookup table, with descriptions
        ' turned on.
        SaveSetting("IPMDAR_Settings", "Profile: " & Profile, "cbEVT", "Text11")
        SaveSetting("IPMDAR_Settings", "Profile: " & Profile, "chkEVT_Desc", "True")
        Using host As New TestHost(edit:=Sub(doc)
                                             Schedule(doc)
                                             ' The lookup maps the stored code "5" to "50/50";
                                             ' task 6 stores that code.
                                             doc("CustomFields")("Text11") = JObject.Parse("{""Name"": ""IPM EVT"", ""Values"": [[""5"", ""50/50""]]}")
                                             TestHost.SetTask(doc, 6, "Text11", "5")
                                         End Sub)
            Dim tasks = JArray.Parse(File.ReadAllText(Path.Combine(Export(host), "Tasks.json")))
            ' "50/50" maps to FIXED_X_Y, and the split is kept as the other-technique text rather
            ' than dropped.
            Assert.That(Cells(tasks.Single(Function(t) CStr(t("ID")) = "6"), "EarnedValueTechniqueID", "OtherEarnedValueTechnique"), [Is].EqualTo("FIXED_X_Y 50/50"))
        End Using
    End Sub

    <Test>
    Public Sub ProfileWithoutTaskSubtypeIsRefusedNamingThatField()
        SaveProfile()
        ' A blank subtype must stop the export before any task is checked.
        SaveSetting("IPMDAR_Settings", "Profile: " & Profile, "cbTaskSubtype", "")
        Using host As New TestHost(edit:=AddressOf Schedule)
            Dim folder = Export(host)
            ' The message names the subtype field only; no planning-level complaint may follow.
            Assert.That(host.Seen, Has.Some.Contains("does not have a Task Subtype field identified").And.None.Contains("Planning Level"))
            Assert.That(Directory.GetFiles(folder), [Is].Empty)
        End Using
    End Sub

    <Test>
    Public Sub TaskFailingValidationShowsTheErrorAndWritesNothing()
        SaveProfile()
        Using host As New TestHost(edit:=Sub(doc)
                                             Schedule(doc)
                                             ' Index 5 is UID 6; removing its Text9 leaves an
                                             ' ACTIVITY without a planning level.
                                             doc("Tasks")(5).Value(Of JObject).Remove("Text9")
                                         End Sub)
            Dim folder = Export(host)
            Assert.That(Issues(), Has.Member("Error: [UID 6] Invalid Task Planning Level - Tasks with type 'ACTIVITY' must have a Planning Level value"))
            ' The error stops the export, so the folder stays empty.
            Assert.That(Directory.GetFiles(folder), [Is].Empty)
        End Using
    End Sub

End Class
