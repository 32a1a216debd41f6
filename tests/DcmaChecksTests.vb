' The DCMA 14-point checks of Inspect Schedule, called on the form as RunChecks calls them (the checklist
' rows come from PopulateFormItems, tested with the form itself).

<TestFixture, NonParallelizable>
Public Class DcmaChecksTests

    ''' <summary>Opens the form as the DCMA ribbon item does after activation (and keeps it open), then reads the profile and runs the DCMA preparation as Run Selected does.</summary>
    Private Shared Function OpenChecks(host As TestHost, Optional exempt As Boolean = False) As frmInspectSched
        host.Answer = Function(w) TypeOf w Is frmInspectSched OrElse TestHost.Close(w, DialogResult.OK)
        For Each s In {"cbTag|Text9", "cbCAMPC|Number2 (CAM Percent Complete)", "cbMjrEvents|Text3 (Milestone ID)", "cbEVT|Text1 (EVT)",
                       "cbEmptyDate|Date1", "cbExempt|Text4 (Exemptions)"}
            SaveSetting("SharedFlds_OthUtils", "Profile: Default Profile", s.Split("|"c)(0), s.Split("|"c)(1))
        Next
        Dim f As New frmInspectSched With {.Configuration = "DCMA"}
        f.Show()
        Application.DoEvents()
        Assert.That(Run(f, "CheckSettings"), [Is].True)
        GetType(frmInspectSched).GetField("bUseExempt", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, exempt)
        Run(f, "DCMAChecksPrep")
        Return f
    End Function

    Private Shared Function Run(f As frmInspectSched, method As String) As Object
        Return GetType(frmInspectSched).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)
    End Function

    Private Shared Function Tags(host As TestHost, uid As Integer) As String
        Return host.Task(uid).GetField(host.App.FieldNameToFieldConstant("Text9"))
    End Function

    Private Shared Sub Edit(doc As JObject, uid As Integer, field As String, value As JToken)
        doc("Tasks").Single(Function(t) CInt(t("UniqueID")) = uid)(field) = value
    End Sub

    Private Shared Sub AssertCheck(r As frmInspectSched.DCMACheck, count As Long, denom As Long, pct As Double, goal As String, score As Boolean, exempt As Double)
        Assert.That({r.Count, r.Denom, Math.Round(r.Percentage, 2), r.Goal, r.Score, r.Exempt}, [Is].EqualTo({count, denom, pct, goal, score, exempt}))
    End Sub

    ' Tasks 3 and 6 are the unfinished, non-milestone ones (the X-NAF denominator is 2); task 7 is LOE,
    ' left out although it has no resource.
    <Test>
    Public Sub IncompleteTaskChecksCountTheirShareAndTagTheOffenders()
        Using host As New TestHost(edit:=Sub(doc)
                                              Edit(doc, 3, "ConstraintType", 2)
                                              Edit(doc, 3, "ConstraintDate", "2026-02-09T08:00:00")
                                              Edit(doc, 3, "TotalSlack", "-2d")
                                              Edit(doc, 6, "TotalSlack", "50d")
                                              Edit(doc, 6, "BaselineDuration", "45d")
                                              Edit(doc, 6, "ResourceNames", "Crew")
                                          End Sub)
            Dim f = OpenChecks(host)
            AssertCheck(f.check_DCMA_HardConst("K5", "{5}"), 1, 2, 50, " <= 5", False, -1)
            AssertCheck(f.check_DCMA_HighFloat("K6", "{6}"), 1, 2, 50, " <= 5", False, -1)
            AssertCheck(f.check_DCMA_NegFloat("K7", "{7}"), 1, 2, 50, " = 0", False, -1)
            AssertCheck(f.check_DCMA_HighDur("K8", "{8}"), 1, 2, 50, " <= 5", False, -1)
            AssertCheck(f.check_DCMA_Resources("K10", "{10}"), 1, 2, 50, " = 0", False, -1)
            Assert.That(Tags(host, 3), [Is].EqualTo(",K5,,K7,,K10,"))
            Assert.That(Tags(host, 6), [Is].EqualTo(",K6,,K8,"))
            Assert.That(Tags(host, 7), [Is].EqualTo(",X-TOT,,X-NAF,"))
            Assert.That(host.Seen, Has.All.StartsWith("frmInspectSched"))
        End Using
    End Sub

    ' Leads, invalid dates, missed tasks, CPLI and BEI on the example as of its status date (6 March):
    ' task 2 finished on its baseline, task 3 is late (baseline finish 20 February), task 6 has not started
    ' although its start (23 February) is past, task 7 (made discrete: PC, not LOE) carries a lead and an
    ' actual start after the status date.
    <Test>
    Public Sub LinkProgressAndIndexChecksScoreTheExample()
        Using host As New TestHost(edit:=Sub(doc)
                                              Edit(doc, 7, "Text1", "PC")
                                              Edit(doc, 7, "Predecessors", "6SS+10d,3FS-1d")
                                              Edit(doc, 7, "ActualStart", "2026-03-09T08:00:00")
                                              Edit(doc, 8, "TotalSlack", "-2d")
                                          End Sub)
            Dim f = OpenChecks(host)
            AssertCheck(f.check_DCMA_Leads("K2", "{2}"), 1, 4, 25, " = 0", False, -1)
            AssertCheck(f.check_DCMA_InvalidDates("K9", "{9}"), 3, 4, 75, " = 0", False, -1)
            AssertCheck(f.check_DCMA_MissedTasks("K11", "{11}"), 1, 2, 50, " <= 5", False, -1)
            ' CPL: 10 working days from the status date to the latest finish (tasks 7 and 8); TF: task 8's -2 days.
            AssertCheck(f.check_DCMA_CPLI("K13", "{13}"), -1, -1, 0.8, " >= 0.95", False, -1)
            ' BEI 1 finished of 2 due; the hit-task percentage rides in Exempt.
            AssertCheck(f.check_DCMA_BEI("K14", "{14}"), 1, 2, 0.5, " >= 0.95", False, 50)
            Assert.That(Tags(host, 3), [Is].EqualTo(",K9,,K11,,K14,"))
            Assert.That(Tags(host, 6), [Is].EqualTo(",K9,"))
            Assert.That(Tags(host, 7), [Is].EqualTo(",K2,,K9,"))
            Assert.That(Tags(host, 8), [Is].EqualTo(",X-TOT,,X-NAF,,K13,"))
            Assert.That(Tags(host, 2), [Is].EqualTo(",X-NAF,"))
        End Using
    End Sub

    ' Exempt tasks leave the count (and, for links and due tasks, the denominator) and are counted apart.
    ' Task 7 is made discrete (PC, not LOE) so that its exempt lead is seen.
    <Test>
    Public Sub ExemptTasksAreCountedApart()
        Using host As New TestHost(edit:=Sub(doc)
                                              Edit(doc, 7, "Text1", "PC")
                                              Edit(doc, 6, "TotalSlack", "50d")
                                              Edit(doc, 6, "Text4", "{6}{9}")
                                              Edit(doc, 3, "Text4", "{11}")
                                              Edit(doc, 7, "Predecessors", "6SS-1d")
                                              Edit(doc, 7, "Text4", "{2}")
                                          End Sub)
            Dim f = OpenChecks(host, exempt:=True)
            AssertCheck(f.check_DCMA_HighFloat("K6", "{6}"), 0, 3, 0, " <= 5", True, 1)
            AssertCheck(f.check_DCMA_Leads("K2", "{2}"), 0, 2, 0, " = 0", True, 1)
            AssertCheck(f.check_DCMA_InvalidDates("K9", "{9}"), 1, 4, 25, " = 0", False, 1)
            AssertCheck(f.check_DCMA_MissedTasks("K11", "{11}"), 0, 1, 0, " <= 5", True, 1)
            Assert.That(Tags(host, 6) & Tags(host, 7), [Is].EqualTo(""))
            Assert.That(Tags(host, 3), [Is].EqualTo(",K9,"))
        End Using
    End Sub

    ' Before any baseline finish falls due there is nothing to miss and no index to take.
    <Test>
    Public Sub NothingDueYetPassesMissedTasksAndLeavesTheBeiOpen()
        Using host As New TestHost(edit:=Sub(doc) doc("StatusDate") = "2026-01-30T17:00:00")
            Dim f = OpenChecks(host)
            AssertCheck(f.check_DCMA_MissedTasks("K11", "{11}"), 0, 0, 0, " <= 5", True, -1)
            AssertCheck(f.check_DCMA_BEI("K14", "{14}"), 1, 0, -1, " >= 0.95", True, -1)
        End Using
    End Sub

    ' The test adds 600 days to the first unfinished zero-float task (task 3) and passes when the project
    ' finish moves by exactly that much: along an unbroken chain to the finish it does; with task 3 cut off
    ' from the finish it does not. Either way the schedule is put back.
    <TestCase(True)>
    <TestCase(False)>
    Public Sub CriticalPathTestPassesOnlyWhenTheFinishFollows(linked As Boolean)
        Using host As New TestHost(edit:=Sub(doc)
                                              Edit(doc, 6, "Calendar", Nothing)
                                              Edit(doc, 7, "Predecessors", "6")
                                              If Not linked Then Edit(doc, 4, "Predecessors", Nothing)
                                          End Sub)
            Dim f = OpenChecks(host)
            Dim r = f.check_DCMA_CritPathTest("K12", "{12}")
            Assert.That({r.Score, r.Count, r.Percentage}, [Is].EqualTo({linked, -1L, -1.0}))
            Assert.That(host.App.ActiveProject.CustomDocumentProperties("CPT_Result").Value, [Is].EqualTo(If(linked, 0, 2)))
            Assert.That({host.App.ActiveProject.ProjectFinish, host.Task(3).Finish, host.Task(3).Duration},
                        [Is].EqualTo({#2026-03-20 17:00#, #2026-02-20 17:00#, 9 * 480.0}))
            Assert.That(host.Seen, Has.All.StartsWith("frmInspectSched"))
        End Using
    End Sub

End Class
