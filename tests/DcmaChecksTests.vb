' The DCMA 14-point checks of Inspect Schedule, run from the DCMA checklist rows with "Run Selected" as the
' user runs them; the checklist itself is tested with the form in InspectScheduleTests.

<TestFixture, NonParallelizable>
Public Class DcmaChecksTests

    ''' <summary>A row's Count, %, Goal and Exempt cells, its tooltip (the count out of the denominator) and the colour of its score.</summary>
    Private Shared Function Result(f As Form, text As String) As String()
        Dim r = InspectScheduleTests.Row(f, text)
        Return InspectScheduleTests.Cells(f, text).Concat({r.ToolTipText, r.SubItems(2).BackColor.Name}).ToArray()
    End Function

    ''' <summary>The Unique IDs tagged with each key, as "key:uid,uid".</summary>
    Private Shared Function Tags(host As TestHost, ParamArray keys As String()) As String()
        Return keys.Select(Function(k) k & ":" & String.Join(",", InspectScheduleTests.Tagged(host, k))).ToArray()
    End Function

    Private Const Done As String = "Other Utilities - Inspect Schedule: Process complete!"

    ' Tasks 3 and 6 are the unfinished, non-milestone ones (the X-NAF denominator is 2); task 7 is LOE,
    ' left out although it has no resource.
    <Test>
    Public Sub IncompleteTaskChecksCountTheirShareAndTagTheOffenders()
        Using host As New TestHost(edit:=Sub(doc)
                                              TestHost.SetTask(doc, 3, "ConstraintType", 2)
                                              TestHost.SetTask(doc, 3, "ConstraintDate", "2026-02-09T08:00:00")
                                              TestHost.SetTask(doc, 3, "TotalSlack", "-2d")
                                              TestHost.SetTask(doc, 6, "TotalSlack", "50d")
                                              TestHost.SetTask(doc, 6, "BaselineDuration", "45d")
                                              TestHost.SetTask(doc, 6, "ResourceNames", "Crew")
                                          End Sub)
            Dim f = InspectScheduleTests.Open(host, "DCMA")
            InspectScheduleTests.Run(f, "5. Hard Constraints", "6. High Float", "7. Negative Float", "8. High Duration", "10. Resources")
            Assert.That(Result(f, "5. Hard Constraints"), [Is].EqualTo({"1", "50", " <= 5", "-", "1 out of 2 (50%)", "PaleVioletRed"}))
            Assert.That(Result(f, "6. High Float"), [Is].EqualTo({"1", "50", " <= 5", "-", "1 out of 2 (50%)", "PaleVioletRed"}))
            Assert.That(Result(f, "7. Negative Float"), [Is].EqualTo({"1", "50", " = 0", "-", "1 out of 2 (50%)", "PaleVioletRed"}))
            Assert.That(Result(f, "8. High Duration"), [Is].EqualTo({"1", "50", " <= 5", "-", "1 out of 2 (50%)", "PaleVioletRed"}))
            Assert.That(Result(f, "10. Resources"), [Is].EqualTo({"1", "50", " = 0", "-", "1 out of 2 (50%)", "PaleVioletRed"}))
            Assert.That(Tags(host, "DCMA5", "DCMA6", "DCMA7", "DCMA8", "DCMA10", "X-TOT", "X-NAF"),
                        [Is].EqualTo({"DCMA5:3", "DCMA6:6", "DCMA7:3", "DCMA8:6", "DCMA10:3", "X-TOT:1,4,5,7,8", "X-NAF:1,2,4,5,7,8"}))
            Assert.That(host.Seen.Where(Function(s) Not s.StartsWith("frmInspectSched")), [Is].EqualTo({Done}))
        End Using
    End Sub

    ' Leads, invalid dates, missed tasks, CPLI and BEI on the example as of its status date (6 March):
    ' task 2 finished on its baseline, task 3 is late (baseline finish 20 February), task 6 has not started
    ' although its start (23 February) is past, task 7 (made discrete: PC, not LOE) carries a lead and an
    ' actual start after the status date.
    <Test>
    Public Sub LinkProgressAndIndexChecksScoreTheExample()
        Using host As New TestHost(edit:=Sub(doc)
                                              TestHost.SetTask(doc, 7, "Text1", "PC")
                                              TestHost.SetTask(doc, 7, "Predecessors", "6SS+10d,3FS-1d")
                                              TestHost.SetTask(doc, 7, "ActualStart", "2026-03-09T08:00:00")
                                              TestHost.SetTask(doc, 8, "TotalSlack", "-2d")
                                          End Sub)
            Dim f = InspectScheduleTests.Open(host, "DCMA")
            InspectScheduleTests.Run(f, "2. Leads", "9. Invalid Dates", "11. Missed Tasks", "13. Critical Path Length Index", "14. Baseline Execution Index")
            Assert.That(Result(f, "2. Leads"), [Is].EqualTo({"1", "25", " = 0", "-", "1 out of 4 (25%)", "PaleVioletRed"}))
            Assert.That(Result(f, "9. Invalid Dates"), [Is].EqualTo({"3", "75", " = 0", "-", "3 out of 4 (75%)", "PaleVioletRed"}))
            Assert.That(Result(f, "11. Missed Tasks"), [Is].EqualTo({"1", "50", " <= 5", "-", "1 out of 2 (50%)", "PaleVioletRed"}))
            ' CPL: 10 working days from the status date to the latest finish (tasks 7 and 8); TF: task 8's -2 days.
            Assert.That(Result(f, "13. Critical Path Length Index"), [Is].EqualTo({"-", "0.8", " >= 0.95", "-", "", "PaleVioletRed"}))
            ' BEI 1 finished of 2 due; the hit-task percentage goes in the tooltip.
            Assert.That(Result(f, "14. Baseline Execution Index"), [Is].EqualTo({"1", "0.5", " >= 0.95", "-", "The Hit Task Percentage (HTP) is 50", "PaleVioletRed"}))
            Assert.That(Tags(host, "DCMA2", "DCMA9", "DCMA11", "DCMA13", "DCMA14", "X-TOT", "X-NAF"),
                        [Is].EqualTo({"DCMA2:7", "DCMA9:3,6,7", "DCMA11:3", "DCMA13:8", "DCMA14:3", "X-TOT:1,4,5,8", "X-NAF:1,2,4,5,8"}))
        End Using
    End Sub

    ' Exempt tasks leave the count (and, for links and due tasks, the denominator) and are counted apart.
    ' Task 7 is made discrete (PC, not LOE) so that its exempt lead is seen.
    <Test>
    Public Sub ExemptTasksAreCountedApart()
        Using host As New TestHost(edit:=Sub(doc)
                                              TestHost.SetTask(doc, 7, "Text1", "PC")
                                              TestHost.SetTask(doc, 6, "TotalSlack", "50d")
                                              TestHost.SetTask(doc, 6, "Text4", "{6}{9}")
                                              TestHost.SetTask(doc, 3, "Text4", "{11}")
                                              TestHost.SetTask(doc, 7, "Predecessors", "6SS-1d")
                                              TestHost.SetTask(doc, 7, "Text4", "{2}")
                                          End Sub)
            Dim f = InspectScheduleTests.Open(host, "DCMA")
            TestHost.Ctl(Of CheckBox)(f, "chkExempt").Checked = True
            InspectScheduleTests.Run(f, "2. Leads", "6. High Float", "9. Invalid Dates", "11. Missed Tasks")
            Assert.That(Result(f, "6. High Float"), [Is].EqualTo({"0", "0", " <= 5", "1", "0 out of 3 (0%)", "PaleGreen"}))
            Assert.That(Result(f, "2. Leads"), [Is].EqualTo({"0", "0", " = 0", "1", "0 out of 2 (0%)", "PaleGreen"}))
            Assert.That(Result(f, "9. Invalid Dates"), [Is].EqualTo({"1", "25", " = 0", "1", "1 out of 4 (25%)", "PaleVioletRed"}))
            Assert.That(Result(f, "11. Missed Tasks"), [Is].EqualTo({"0", "0", " <= 5", "1", "0 out of 1 (0%)", "PaleGreen"}))
            Assert.That(Tags(host, "DCMA2", "DCMA6", "DCMA9", "DCMA11", "X-TOT", "X-NAF"),
                        [Is].EqualTo({"DCMA2:", "DCMA6:", "DCMA9:3", "DCMA11:", "X-TOT:1,4,5,8", "X-NAF:1,2,4,5,8"}))
        End Using
    End Sub

    ' Before any baseline finish falls due there is nothing to miss and no index to take.
    <Test>
    Public Sub NothingDueYetPassesMissedTasksAndLeavesTheBeiOpen()
        Using host As New TestHost(edit:=Sub(doc) doc("StatusDate") = "2026-01-30T17:00:00")
            Dim f = InspectScheduleTests.Open(host, "DCMA")
            InspectScheduleTests.Run(f, "11. Missed Tasks", "14. Baseline Execution Index")
            Assert.That(Result(f, "11. Missed Tasks"), [Is].EqualTo({"0", "0", " <= 5", "-", "0 out of 0 (0%)", "PaleGreen"}))
            Assert.That(Result(f, "14. Baseline Execution Index"), [Is].EqualTo({"1", "-%", " >= 0.95", "-", "The Hit Task Percentage (HTP) is -1", "PaleGreen"}))
        End Using
    End Sub

    ' The test adds 600 days to the first unfinished zero-float task (task 3) and passes when the project
    ' finish moves by exactly that much: along an unbroken chain to the finish it does; with task 3 cut off
    ' from the finish it does not; with no unfinished zero-float task it fails at once. Either way the
    ' schedule is put back, the milestones' constraint (task 4) and deadline (task 8) included.
    <TestCase(True, "0d")>
    <TestCase(False, "0d")>
    <TestCase(True, "1d")>
    Public Sub CriticalPathTestPassesOnlyWhenTheFinishFollows(linked As Boolean, float As String)
        Dim pass = linked AndAlso float = "0d"
        Using host As New TestHost(edit:=Sub(doc)
                                              TestHost.SetTask(doc, 6, "Calendar", Nothing)
                                              TestHost.SetTask(doc, 7, "Predecessors", "6")
                                              If Not linked Then TestHost.SetTask(doc, 4, "Predecessors", Nothing)
                                              For Each id In {3, 4, 7, 8}
                                                  TestHost.SetTask(doc, id, "TotalSlack", float)
                                              Next
                                          End Sub)
            Dim f = InspectScheduleTests.Open(host, "DCMA")
            InspectScheduleTests.Run(f, "12. Critical Path Test")
            Assert.That(Result(f, "12. Critical Path Test"), [Is].EqualTo({"-", If(pass, "PASS", "FAIL"), "PASS", "NA", "", If(pass, "PaleGreen", "PaleVioletRed")}))
            Assert.That(host.App.ActiveProject.CustomDocumentProperties("CPT_Result").Value, [Is].EqualTo(If(pass, 0, 2)))
            Assert.That({host.App.ActiveProject.ProjectFinish, host.Task(3).Finish, host.Task(3).Duration, host.Task(4).ConstraintType, host.Task(8).Deadline},
                        [Is].EqualTo({#2026-03-20 17:00#, #2026-02-20 17:00#, 9 * 480.0, 6, #2026-03-27 17:00#}))
            Assert.That(host.Seen.Where(Function(s) Not s.StartsWith("frmInspectSched") AndAlso Not s.EndsWith("no incomplete tasks with 0 Total Slack.")), [Is].EqualTo({Done}))
        End Using
    End Sub

    ' Design (1) made an LOE summary leaves out its own tasks (outline 1.1 to 1.3) and not the tenth
    ' top-level task (outline 10) that follows eight added ones.
    <Test>
    Public Sub LoeSummaryLeavesOutOnlyItsOwnTasks()
        Using host As New TestHost(edit:=Sub(doc)
                                              TestHost.SetTask(doc, 1, "Text1", "LOE")
                                              For uid = 9 To 16
                                                  CType(doc("Tasks"), JArray).Add(New JObject From {{"UniqueID", uid}, {"Name", "Task " & uid}, {"OutlineLevel", 1}, {"BaselineDuration", "1d"}})
                                              Next
                                          End Sub)
            Dim f = InspectScheduleTests.Open(host, "DCMA")
            InspectScheduleTests.Run(f, "1. Logic")
            Assert.That(Tags(host, "X-TOT"), [Is].EqualTo({"X-TOT:1,2,3,4,5,7,8"}))
        End Using
    End Sub

    ' Answering No when nearly every task would be left out (tasks 3 and 6 made LOE) stops the run and
    ' still puts back the date format, screen updating and calculation.
    <Test>
    Public Sub DecliningTheRunPutsProjectBack()
        Using host As New TestHost(edit:=Sub(doc)
                                              TestHost.SetTask(doc, 3, "Text1", "LOE")
                                              TestHost.SetTask(doc, 6, "Text1", "LOE")
                                          End Sub)
            host.App.DefaultDateFormat = 20
            Dim f = InspectScheduleTests.Open(host, "DCMA")
            host.Answer = Function(w) TypeOf w Is frmInspectSched OrElse TestHost.Close(w, DialogResult.No)
            InspectScheduleTests.Run(f, "1. Logic")
            Assert.That({host.App.DefaultDateFormat, host.App.ScreenUpdating, host.App.Calculation}, [Is].EqualTo({20, True, -1}))
            Assert.That(host.Seen.Last(), Does.Contain("More than 90% of the tasks"), "no error or completion message follows")
        End Using
    End Sub

End Class
