Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists the checks of sConfig: the DCMA 14-point checks (rows 0-13 under ALL), the DECM checks
    ''' (rows 14-26) and the BRIDEVIK checks (from row 27), each checklist in its own group. ItemArr
    ''' holds each row's text, tag key, check routine and group at the row's index. The key is the
    ''' checklist name and the check's place in it, for example "DCMA3", so a check keeps its tag
    ''' under every configuration. The profile list is filled on the first call only (bReset False,
    ''' from Load); the menu items rebuild the rows alone.
    ''' </summary>
    Public Sub PopulateFormItems(ByVal sConfig As String, ByVal bReset As Boolean)
10:     Dim aChecks As New List(Of ScheduleCheck)
20:     Dim add = Sub(sDisplay As String, sFunction As String, sChecklist As String) aChecks.Add(New ScheduleCheck With {.sDisplay = sDisplay, .sFunction = sFunction, .sChecklist = sChecklist})
30:     Dim lvGroup As ListViewGroup
40:     Dim lvItem As ListViewItem
50:     Dim iKey As Integer
60:     Dim rkCurr As Microsoft.Win32.RegistryKey
70:     Dim sTemp As String
80:     Try
            ' DCMA 14-point order; RunChecks takes the exempt code from the number before ". ".
90:         add("1. Logic", "check_DCMA_MissingLogic", Checklists.CHECKS_DCMA)
            ' Row 1 under both ALL and DCMA alone, because DCMA is always the first group. The
            ' text must keep its "n. " prefix: RunChecks cuts it to "{2}" and passes that code to
            ' the routine.
            add("2. Leads", "check_DCMA_Leads", Checklists.CHECKS_DCMA)
            add("3. Lags", "check_DCMA_Lags", Checklists.CHECKS_DCMA)
            add("4. Relationship Types", "check_DCMA_FSRels", Checklists.CHECKS_DCMA)
            add("5. Hard Constraints", "check_DCMA_HardConst", Checklists.CHECKS_DCMA)
            add("6. High Float", "check_DCMA_HighFloat", Checklists.CHECKS_DCMA)
            add("7. Negative Float", "check_DCMA_NegFloat", Checklists.CHECKS_DCMA)
            ' Each routine name is looked up by CallByName on this form only when the row runs, so
            ' a misspelt name fails at run time, not at build time. DCMA and DECM routines must
            ' return a DCMACheck.
            add("8. High Duration", "check_DCMA_HighDur", Checklists.CHECKS_DCMA)
            add("9. Invalid Dates", "check_DCMA_InvalidDates", Checklists.CHECKS_DCMA)
            add("10. Resources", "check_DCMA_Resources", Checklists.CHECKS_DCMA)
            ' With a two-digit number, ". " is at position 3, so RunChecks takes Left(text, 2) and
            ' passes "{11}". A number of any width works as long as ". " follows it.
            add("11. Missed Tasks", "check_DCMA_MissedTasks", Checklists.CHECKS_DCMA)
            ' RunChecks finds this row by the text "Critical Path Test" and shows it as pass/fail,
            ' with "-" for the count and "PASS" as the goal. Renaming the text changes how its
            ' result is displayed.
            add("12. Critical Path Test", "check_DCMA_CritPathTest", Checklists.CHECKS_DCMA)
            ' This text and the next both contain "Index". RunChecks uses that word to show "NA"
            ' in the Exempt column when exempt counting is on, so a rename that drops it brings
            ' the exempt count back.
            add("13. Critical Path Length Index", "check_DCMA_CPLI", Checklists.CHECKS_DCMA)
            ' This is the last DCMA row, index 13 under ALL, which is the bound RunChecks
            ' hard-codes for DCMA rows. Adding or removing a DCMA check shifts every later index,
            ' so that bound and the DECM one must change with it. RunChecks also matches "Baseline
            ' Execution Index" to show the routine's Exempt value as the Hit Task Percentage in
            ' the tooltip.
            add("14. Baseline Execution Index", "check_DCMA_BEI", Checklists.CHECKS_DCMA)

            ' DECM metric order; RunChecks and DECMChecksPrep take the metric code from "(code)".
100:        add("(06A101a) Zero-Duration Planning Packages", "check_DECM_ZeroDurPP", Checklists.CHECKS_DECM)
            ' For "(06A204a) ...", ")" is at position 9, so RunChecks passes Mid(text, 2, 7),
            ' which is "{06A204a}". Every DECM text must start with its code in parentheses.
            add("(06A204a) Missing Predecessors or Successors", "check_DECM_MissPredSucc", Checklists.CHECKS_DECM)
            add("(06A204b) Dangling Starts Or Finishes", "check_DECM_Dangling", Checklists.CHECKS_DECM)
            ' RunChecks matches "06A208a" here and "06A212a" on the Out of Sequence row. For these
            ' two it shows "NA" for the percentage and puts the pass/fail colour on the count
            ' column instead.
            add("(06A208a) Start-to-Finish Relationships", "check_DECM_SFRels", Checklists.CHECKS_DECM)
            add("(06A209a) SS and FF Relationships", "check_DECM_SSFFRels", Checklists.CHECKS_DECM)
            add("(06A210a) LOE Tasks with Discrete Successors", "check_DECM_LOESucc", Checklists.CHECKS_DECM)
            add("(06A212a) Out of Sequence Tasks", "check_DECM_OOS", Checklists.CHECKS_DECM)
            ' RunChecks treats this row as pass/fail because of the code "06A401a", not the words
            ' "Critical Path Test". DECM rows go through their own branch, which never tests that
            ' phrase.
            add("(06A401a) Critical Path Test", "check_DECM_CritPath", Checklists.CHECKS_DECM)
            add("(06A501a) Missing Baseline Dates", "check_DECM_MissBslDates", Checklists.CHECKS_DECM)
            add("(06A504a) Changed Actual Start Dates", "check_DECM_ActStartChg", Checklists.CHECKS_DECM)
            add("(06A504b) Changed Actual Finish Dates", "check_DECM_ActFinishChg", Checklists.CHECKS_DECM)
            add("(06A506a) Actual Dates After the Status Date", "check_DECM_InvalASAF", Checklists.CHECKS_DECM)
            ' This is the last DECM row. The 14 DCMA rows fill indexes 0-13 under ALL and these 13
            ' fill 14-26, and 26 is the upper bound RunChecks hard-codes for DECM. BRIDEVIK rows
            ' start right after, at 27.
            add("(06A506c) Riding the Status Date", "check_DECM_RidingStatDate", Checklists.CHECKS_DECM)

110:        add("Missing Predecessors", "check_BRIDEVIK_MissingPreds", Checklists.CHECKS_BRIDEVIK)
            ' BRIDEVIK routines get an empty code because their names contain neither "_DCMA_" nor
            ' "_DECM_". Whatever they return is written straight into the count cell. This row is
            ' index 28 under ALL and index 1 under BRIDEVIK alone, and its key suffix is 2 in
            ' both.
            add("Missing Successors", "check_BRIDEVIK_MissingSuccs", Checklists.CHECKS_BRIDEVIK)
            add("Summary Tasks with Logic", "check_BRIDEVIK_SummPreds", Checklists.CHECKS_BRIDEVIK)
            add("Out of Sequence Tasks", "check_BRIDEVIK_OutOfSeq", Checklists.CHECKS_BRIDEVIK)
            add("Consecutive Constraints", "check_BRIDEVIK_ConsecConst", Checklists.CHECKS_BRIDEVIK)
            add("SNET Constraints Within a Week of a Predecessor", "check_BRIDEVIK_SNET1WK", Checklists.CHECKS_BRIDEVIK)
            add("SNET Tasks Starting After Their Constraint Date", "check_BRIDEVIK_SNETPush", Checklists.CHECKS_BRIDEVIK)
            add("Completed Tasks with Constraints", "check_BRIDEVIK_ConstraintCompl", Checklists.CHECKS_BRIDEVIK)
            add("Summary Tasks with Constraints", "check_BRIDEVIK_ConstraintSumm", Checklists.CHECKS_BRIDEVIK)
            add("Tasks Needing Status", "check_BRIDEVIK_NeedStat", Checklists.CHECKS_BRIDEVIK)
            add("Actuals After the Status Date", "check_BRIDEVIK_InvalidStat", Checklists.CHECKS_BRIDEVIK)
            add("% Complete Inconsistent with Actuals", "check_BRIDEVIK_InvalidCAMPC", Checklists.CHECKS_BRIDEVIK)
            add("% Complete Inconsistent with Time Elapsed", "check_BRIDEVIK_InconsistentProgress", Checklists.CHECKS_BRIDEVIK)
            add("Planning Packages with Actual Start", "check_BRIDEVIK_PPwithAS", Checklists.CHECKS_BRIDEVIK)
            add("Unknown Earned Value Techniques", "check_BRIDEVIK_UnknownEVT", Checklists.CHECKS_BRIDEVIK)
            add("Invalid Baseline Data", "check_BRIDEVIK_InvalidBSLData", Checklists.CHECKS_BRIDEVIK)
            add("Summary Baselines Not Aligned", "check_BRIDEVIK_BSLSummAlign", Checklists.CHECKS_BRIDEVIK)
            add("Split Tasks", "check_BRIDEVIK_SplitTasks", Checklists.CHECKS_BRIDEVIK)
            add("Manually Scheduled Tasks", "check_BRIDEVIK_ManSched", Checklists.CHECKS_BRIDEVIK)
            add("Inactive Tasks", "check_BRIDEVIK_InactiveTasks", Checklists.CHECKS_BRIDEVIK)
            add("Tasks Not on the Project Calendar", "check_BRIDEVIK_MultiCals", Checklists.CHECKS_BRIDEVIK)
            add("Tasks Not Fixed Duration", "check_BRIDEVIK_NonFixDurs", Checklists.CHECKS_BRIDEVIK)
            add("Effort Driven Tasks", "check_BRIDEVIK_EffortDriven", Checklists.CHECKS_BRIDEVIK)
            add("Tasks with Resources Assigned", "check_BRIDEVIK_RscAssigned", Checklists.CHECKS_BRIDEVIK)
            add("Elapsed Durations", "check_BRIDEVIK_ElapsedDurs", Checklists.CHECKS_BRIDEVIK)
            add("Durations Not in Days", "check_BRIDEVIK_NonDayDurs", Checklists.CHECKS_BRIDEVIK)
            add("Fractional Day Durations", "check_BRIDEVIK_FractionDurs", Checklists.CHECKS_BRIDEVIK)
            ' The "(?)" in this text does not affect RunChecks. It decides whether to parse a
            ' "(code)" from the routine name, and only names containing "_DECM_" have one parsed.
            add("Estimated (?) Durations", "check_BRIDEVIK_QDurs", Checklists.CHECKS_BRIDEVIK)
            ' This is the last of the 29 BRIDEVIK rows, index 55 under ALL, so ItemArr must have
            ' room for index 55 or the ItemArr assignment in the loop fails. Its text contains
            ' "Critical Path Test", but RunChecks picks BRIDEVIK rows by index range under ALL and
            ' by configuration otherwise. It therefore still shows a plain count.
            add("DCMA Critical Path Test", "check_BRIDEVIK_DCMACritPath", Checklists.CHECKS_BRIDEVIK)

120:        IgnoreEvents = True
130:        ck_SelectAll.Checked = False
140:        lvwChecks.BeginUpdate()
150:        lvwChecks.Items.Clear()
160:        lvwChecks.Groups.Clear()
            ' Group order fixes the row indexes ALL relies on: DCMA, then DECM, then BRIDEVIK.
170:        For Each sList As String In {Checklists.CHECKS_DCMA, Checklists.CHECKS_DECM, Checklists.CHECKS_BRIDEVIK}
180:            If sConfig <> Checklists.CHECKS_ALL And sConfig <> sList Then Continue For
190:            Select Case sList
                    ' The loop passes only these three lists, so Case Else always means BRIDEVIK.
                    ' A list skipped by the configuration gets no group at all. Under ALL the
                    ' groups are added in loop order, and each new row joins its group through the
                    ' ListViewItem constructor.
                    Case Checklists.CHECKS_DCMA
200:                    lvGroup = lvwChecks.Groups.Add(GROUP_DCMA, "DCMA 14-Point Assessment")
210:                Case Checklists.CHECKS_DECM
220:                    lvGroup = lvwChecks.Groups.Add(GROUP_DECM, "DECM Metrics")
230:                Case Else
240:                    lvGroup = lvwChecks.Groups.Add(GROUP_BRIDEVIK, "BRIDEVIK Checks")
250:            End Select
260:            iKey = 0
270:            For Each oCheck As ScheduleCheck In aChecks
280:                If oCheck.sChecklist <> sList Then Continue For
290:                iKey += 1
300:                lvItem = New ListViewItem(oCheck.sDisplay, lvGroup)
                    ' Count, %, Goal and Exempt; each cell keeps its own colour.
310:                lvItem.UseItemStyleForSubItems = False
320:                lvItem.SubItems.AddRange(New String() {"-", "-", "-", "-"})
330:                lvwChecks.Items.Add(lvItem)
340:                ItemArr(lvItem.Index) = New lvItemInfo With {.Text = oCheck.sDisplay, .Key = sList & iKey, .Pos = lvItem.Index, .Group = sList, .Config = sConfig, .Routine = oCheck.sFunction}
350:            Next
360:        Next
370:        lvwChecks.EndUpdate()
380:        mnuiAll.Checked = (sConfig = Checklists.CHECKS_ALL)
390:        mnuiBRIDEVIK.Checked = (sConfig = Checklists.CHECKS_BRIDEVIK)
400:        mnuiDCMA.Checked = (sConfig = Checklists.CHECKS_DCMA)
410:        mnuiDECM.Checked = (sConfig = Checklists.CHECKS_DECM)

420:        If Not bReset Then
                ' The profiles of Other Utility Settings, as frmOthSettings lists them. Mono's
                ' registry gives key names in lower case, hence the text comparisons.
430:            cbProfile.Items.Clear()
440:            rkCurr = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\" & OTHSETTINGS_SAVE)
450:            If Not rkCurr Is Nothing Then
460:                For Each sTemp In rkCurr.GetSubKeyNames
470:                    If InStr(sTemp, PROFTAG, CompareMethod.Text) > 0 And Len(Replace(sTemp, PROFTAG, "", Compare:=CompareMethod.Text)) > 0 Then
480:                        cbProfile.Items.Add(Replace(sTemp, PROFTAG, "", Compare:=CompareMethod.Text))
490:                    End If
500:                Next
510:                rkCurr.Close()
520:            End If
                ' FindStringExact ignores case; selecting saves the name back as the last used one.
530:            cbProfile.SelectedIndex = cbProfile.FindStringExact(GetSetting(OTHSETTINGS_SAVE, "LastUsedProf", "LastUsedProf", "Default Profile"))
540:        End If
550:        IgnoreEvents = False
560:    Catch ex As Exception
570:        MessageUser.ShowRuntimeError(Me, sApp, "PopulateFormItems", Err.Erl, Err.Number, ex.Message)
580:        bForceClose = True
590:        Close()
        End Try
    End Sub

End Class
