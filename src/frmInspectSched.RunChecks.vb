' Runs the checks the user ticked in lvwChecks against the active Microsoft Project schedule and
' writes each result into that check's list row. RunChecks first prepares Project: it sets the
' date format and automation mode and clears the tag field and old results. It then calls the prep
' routines for the check families in use, and calls each checked routine by name through
' CallByName with a two-element phrase array built from the matching ItemArr entry. DCMA and DECM
' routines return a DCMACheck, whose fields fill the count, percentage, goal and exempt columns;
' BRIDEVIK routines return the count alone. Both the normal path and the Catch block undo the
' Project changes, but only the normal path recalculates and reports completion.
Imports MSProject = Microsoft.Office.Interop.MSProject

Partial Public Class frmInspectSched
    Inherits Form

    '       CHECK SET-UP

    '       START THE ANALYSIS PROCESS
    Private Sub RunChecks()

10:
        ' Routine name shown in the runtime error message when the exception carries no procedure
        ' name of its own.
        Const sMod As String = "RunChecks"
20:
30:
        ' Phrase array passed to every check routine. Element 0 holds the item's key, and element
        ' 1 holds a bracketed check code, or an empty string when the routine is neither a DECM
        ' nor a DCMA one.
        Dim aPh As String()
        ReDim aPh(1)               '       COMMAND PHRASE STRING
40:
50:
        ' Set only in the ALL configuration, when at least one ticked row falls in the DCMA index
        ' range, so DCMAChecksPrep runs only when needed; bDECM does the same for the DECM range.
        Dim bDCMA As Boolean = False
60:
        Dim bDECM As Boolean = False
70:
80:
        ' -1 means the user's date format has not been read yet, so the cleanup and the Catch
        ' block restore it only after it was actually saved.
        Dim nDtFmt As Integer = -1
90:
        ' Result record filled by each DCMA or DECM routine; a field value of -1 means no value
        ' and shows as a dash in the list.
        Dim rChecks As DCMACheck
        Dim nCount As Integer = 0
100:
        ' True when the run stops early; it suppresses both the project recalculation and the
        ' completion message in the cleanup.
        Dim bPrjErrExit As Boolean = False
110:
        Try
            '       SET THE CURRENT PROJECT
120:
            ' imsCurr is cleared again in both the cleanup and the Catch block.
            imsCurr = objProject.ActiveProject

            '       MAKE FORMS TOP
130:
            ' The form stays on top only while checks run; the cleanup sets TopMost back to False.
            Me.TopMost = True

140:
            bUseExempt = chkExempt.Checked
150:
            ' Whenever the exempt field is "Not", the exempt option is switched off and its box is
            ' cleared, whatever the user ticked.
            If ExemptFLD = "Not" Then
160:
                bUseExempt = False
170:
                chkExempt.Checked = False
180:
            End If

            '       SAVE DEFAULT DATE FORMAT AND CHANGE IT
190:
            ' The user's date format is saved before being set to 0, so every check reads dates in
            ' one format; it is put back after the run or on error.
            nDtFmt = objProject.DefaultDateFormat
200:
            objProject.DefaultDateFormat = 0

            '       DISABLE SCREEN UPDATING WHILE STUFF IS GOING ON
210:
            StatusBar("Preparing MS Project For Automation")
220:
            ' PrepProjforAuto is paired with RestoreProjAuto, which both the cleanup and the Catch
            ' block call.
            PrepProjforAuto()
230:
            StatusBar("Clearing the [" & TagFLD & "] field")
240:
            ' Tags and earlier results are cleared before any check runs, so a row never shows
            ' values from a previous run.
            RemoveCurrentTags()

            '       CLEAR PREVIOUS RESULTS
250:
            StatusBar("Clearing any previous results")
260:
            ClearAllCheckResults()

270:
            Select Case Configuration
                Case "ALL"
280:
                    ' Only the families with a ticked row are prepared. The DCMA range runs from
                    ' ALLCFG_DCMA to index 13 and the DECM range from ALLCFG_DECM to index 26. A
                    ' ticked row in either range has its result colour reset to the default.
                    For Each lvi As ListViewItem In lvwChecks.CheckedItems
290:
                        If lvi.Index >= ALLCFG_DCMA And lvi.Index <= 13 Then
300:
                            bDCMA = True
310:
                            lvi.SubItems(2).BackColor = Control.DefaultBackColor
320:
                        ElseIf lvi.Index >= ALLCFG_DECM And lvi.Index <= 26 Then
330:
                            bDECM = True
340:
                            lvi.SubItems(2).BackColor = Control.DefaultBackColor
350:
                        End If
360:
                    Next

370:
                    If bDCMA Then DCMAChecksPrep()
380:
                    If bDECM Then DECMChecksPrep()
390:

                Case "DCMA"
400:
                    DCMAChecksPrep()
410:

                Case "DECM"
420:
                    DECMChecksPrep()
430:

                ' BRIDEVIK needs no preparation routine.
                Case "BRIDEVIK"
440:

            End Select

450:
            ' When bForceClose is already set, the run stops before any check is processed and goes
            ' straight to the cleanup, without the completion message.
            If bForceClose Then
                ' Setting bPrjErrExit also skips the project recalculation, not only the message.
                bPrjErrExit = True
                GoTo 2080
            End If

            '       PROCESS THE CHECKS
460:
            ' lvi.Index is used directly as the index into ItemArr, so list rows and ItemArr
            ' entries must stay in the same order.
            For Each lvi As ListViewItem In lvwChecks.CheckedItems
                '           UPDATE STATUS BAR WITH CHECK BEING PROCESSED
470:
                nCount += 1
480:
                StatusBar("Check Progress (" & nCount.ToString & " of " & lvwChecks.CheckedItems.Count.ToString & "): " & ItemArr(lvi.Index).Text)
490:
                ' DoEvents lets the status bar repaint and the form respond between checks, since
                ' the checks run on the UI thread.
                Application.DoEvents()

                '           SET UP PARAMETERS FOR THIS CHECK RUN
500:
                aPh(0) = ItemArr(lvi.Index).Key
510:
                ' The routine name decides how the check code is cut from the item text.
                If InStr(ItemArr(lvi.Index).Routine, "_DECM_") > 0 Then
520:
                    ' For a text such as "(ABC) Name", the first ")" is at position 5, so Mid
                    ' takes 3 characters from position 2 and aPh(1) becomes "{ABC}". The text must
                    ' have one leading character before the code and must contain a ")".
                    aPh(1) = "{" & Mid(ItemArr(lvi.Index).Text, 2, InStr(ItemArr(lvi.Index).Text, ")") - 2) & "}"
530:
                ElseIf InStr(ItemArr(lvi.Index).Routine, "_DCMA_") > 0 Then
540:
                    ' For a text such as "4. Leads", ". " starts at position 2, so Left keeps 1
                    ' character and aPh(1) becomes "{4}".
                    aPh(1) = "{" & Strings.Left(ItemArr(lvi.Index).Text, InStr(ItemArr(lvi.Index).Text, ". ") - 1) & "}"
550:
                Else
560:
                    aPh(1) = ""
570:
                End If

580:
                ' ALL dispatches on the row index, so each family is displayed the same way as
                ' under its own configuration.
                Select Case Configuration
                    Case "ALL"
590:
                        Select Case lvi.Index
                            Case ALLCFG_DCMA To 13

600:
                                ' CallByName resolves the routine by name at run time, so each
                                ' ItemArr Routine string must match a method of this form that
                                ' accepts the phrase array.
                                rChecks = CallByName(Me, ItemArr(lvi.Index).Routine, CallType.Method, aPh)
610:
                                ' The critical path test has no count or percentage. Only its
                                ' Score is shown, as PASS or FAIL, and the goal column is fixed at
                                ' PASS.
                                If InStr(lvi.Text, "Critical Path Test") > 0 Then
620:
                                    lvi.SubItems(1).Text = "-"
630:
                                    If rChecks.Score Then
640:
                                        lvi.SubItems(2).Text = "PASS"
650:
                                    Else
660:
                                        lvi.SubItems(2).Text = "FAIL"
670:
                                    End If
680:
                                    lvi.SubItems(3).Text = "PASS"
690:
                                    lvi.SubItems(4).Text = "NA"
700:
                                Else
710:
                                    ' Replace turns the -1 sentinel into a dash. A Count of -1
                                    ' shows "-", a Count of 12 shows "12", and a Percentage of -1
                                    ' shows "-%".
                                    lvi.SubItems(1).Text = Replace(rChecks.Count, "-1", "-")
720:
                                    lvi.SubItems(2).Text = Replace(Math.Round(rChecks.Percentage, 2), "-1", "-%")
730:
                                    lvi.SubItems(3).Text = Replace(rChecks.Goal, "-1", "-")
740:
                                    ' Rows whose text contains "Index" have no exempt count, so
                                    ' they show NA when exemptions are on.
                                    If Not bUseExempt Then
750:
                                        lvi.SubItems(4).Text = "-"
760:
                                    ElseIf InStr(lvi.Text, "Index") > 0 Then
770:
                                        lvi.SubItems(4).Text = "NA"
780:
                                    Else
790:
                                        lvi.SubItems(4).Text = Replace(Math.Round(rChecks.Exempt, 0), "-1", "-")
800:
                                    End If
810:

                                End If

820:
                                ' For the Baseline Execution Index, the Exempt field holds the hit
                                ' task percentage, and the tooltip shows that instead of the count
                                ' summary. For other rows, Count 3, Denom 40 and Percentage 7.5
                                ' give "3 out of 40 (7.5%)".
                                If InStr(lvi.Text, "Baseline Execution Index") > 0 Then
830:
                                    lvi.ToolTipText = "The Hit Task Percentage (HTP) is " & Math.Round(rChecks.Exempt, 2)
840:
                                ElseIf rChecks.Count <> -1 Then
850:
                                    lvi.ToolTipText = rChecks.Count & " out of " & rChecks.Denom & " (" & Math.Round(rChecks.Percentage, 2) & "%)"
860:
                                End If

870:
                                ' Score alone decides the colour of the percentage column; the
                                ' text there is only the rounded value.
                                If rChecks.Score Then
880:
                                    lvi.SubItems(2).BackColor = Color.PaleGreen
890:
                                Else
900:
                                    lvi.SubItems(2).BackColor = Color.PaleVioletRed
910:
                                End If
920:

                            Case ALLCFG_DECM To 26
930:
                                rChecks = CallByName(Me, ItemArr(lvi.Index).Routine, CallType.Method, aPh)
940:
                                ' 06A401a is pass/fail only, as under the DECM configuration.
                                ' InStr returns a position, so the Or below is nonzero when
                                ' either code is found. These checks have no percentage, so the
                                ' pass/fail colour goes on the count column.
                                If InStr(lvi.Text, "06A401a") > 0 Then
                                    lvi.SubItems(1).Text = "-"
                                    lvi.SubItems(2).Text = If(rChecks.Score, "PASS", "FAIL")
                                    lvi.SubItems(3).Text = "PASS"
                                    lvi.SubItems(4).Text = "NA"
                                    lvi.SubItems(2).BackColor = If(rChecks.Score, Color.PaleGreen, Color.PaleVioletRed)
                                ElseIf InStr(lvi.Text, "06A208a") Or InStr(lvi.Text, "06A212a") Then
950:
                                    lvi.SubItems(1).Text = Replace(rChecks.Count, "-1", "-")
960:
                                    lvi.SubItems(2).Text = "NA"
970:
                                    lvi.SubItems(3).Text = Replace(rChecks.Goal, "-1", "-")
980:
                                    If Not bUseExempt Then
990:
                                        lvi.SubItems(4).Text = "-"
1000:
                                    Else
1010:
                                        lvi.SubItems(4).Text = Replace(Math.Round(rChecks.Exempt, 0), "-1", "-")
1020:
                                    End If
1030:
                                    If rChecks.Score Then
1040:
                                        lvi.SubItems(1).BackColor = Color.PaleGreen
1050:
                                    Else
1060:
                                        lvi.SubItems(1).BackColor = Color.PaleVioletRed
1070:
                                    End If
1080:
                                Else
1090:
                                    lvi.SubItems(1).Text = Replace(rChecks.Count, "-1", "-")
1100:
                                    lvi.SubItems(2).Text = Replace(Math.Round(rChecks.Percentage, 2), "-1", "-%")
1110:
                                    lvi.SubItems(3).Text = Replace(rChecks.Goal, "-1", "-")
1120:
                                    If Not bUseExempt Then
1130:
                                        lvi.SubItems(4).Text = "-"
1140:
                                    Else
1150:
                                        lvi.SubItems(4).Text = Replace(Math.Round(rChecks.Exempt, 0), "-1", "-")
1160:
                                    End If

1170:
                                    If rChecks.Count <> -1 Then lvi.ToolTipText = rChecks.Count & " out of " & rChecks.Denom & " (" & Math.Round(rChecks.Percentage, 2) & "%)"
1180:
                                    If rChecks.Score Then
1190:
                                        lvi.SubItems(2).BackColor = Color.PaleGreen
1200:
                                    Else
1210:
                                        lvi.SubItems(2).BackColor = Color.PaleVioletRed
1220:
                                    End If
1230:
                                End If

1240:
                            ' BRIDEVIK routines return the count itself, with no goal, percentage
                            ' or colouring.
                            Case ALLCFG_BRIDEVIK To UBound(ItemArr)
1250:
                                ' BRIDEVIK routines are called with vbMethod, and their return
                                ' value goes straight into the count column. No DCMACheck is read,
                                ' and the other columns are not touched here.
                                lvi.SubItems(1).Text = CallByName(Me, ItemArr(lvi.Index).Routine, vbMethod, aPh)   '       CALL THE CHECK ROUTINE, DISPLAY THE COUNT
1260:
                        End Select
1270:

                    Case "BRIDEVIK"
1280:
                        ' Same display as the BRIDEVIK range under ALL.
                        lvi.SubItems(1).Text = CallByName(Me, ItemArr(lvi.Index).Routine, vbMethod, aPh)   '       CALL THE CHECK ROUTINE, DISPLAY THE COUNT
1290:
                    Case "DCMA"
1300:
                        rChecks = CallByName(Me, ItemArr(lvi.Index).Routine, CallType.Method, aPh)
1310:
                        If InStr(lvi.Text, "Critical Path Test") > 0 Then
1320:
                            lvi.SubItems(1).Text = "-"
1330:
                            If rChecks.Score Then
1340:
                                lvi.SubItems(2).Text = "PASS"
1350:
                            Else
1360:
                                lvi.SubItems(2).Text = "FAIL"
1370:
                            End If
1380:
                            lvi.SubItems(3).Text = "PASS"
1390:
                            lvi.SubItems(4).Text = "NA"
1400:
                        Else
1410:
                            lvi.SubItems(1).Text = Replace(rChecks.Count, "-1", "-")
1420:
                            lvi.SubItems(2).Text = Replace(Math.Round(rChecks.Percentage, 2), "-1", "-%")
1430:
                            lvi.SubItems(3).Text = Replace(rChecks.Goal, "-1", "-")
1440:
                            If Not bUseExempt Then
1450:
                                lvi.SubItems(4).Text = "-"
1460:
                            ElseIf InStr(lvi.Text, "Index") > 0 Then
1470:
                                lvi.SubItems(4).Text = "NA"
1480:
                            Else
1490:
                                lvi.SubItems(4).Text = Replace(Math.Round(rChecks.Exempt, 0), "-1", "-")
1500:
                            End If
1510:
                        End If

1520:
                        ' Here the count tooltip is set first and then replaced for the Baseline
                        ' Execution Index, which gives the same result as the ElseIf form used
                        ' under ALL.
                        If rChecks.Count <> -1 Then lvi.ToolTipText = rChecks.Count & " out of " & rChecks.Denom & " (" & Math.Round(rChecks.Percentage, 2) & "%)"

1530:
                        If InStr(lvi.Text, "Baseline Execution Index") > 0 Then
1540:
                            lvi.ToolTipText = "The Hit Task Percentage (HTP) is " & Math.Round(rChecks.Exempt, 2)
1550:
                        End If

1560:
                        If rChecks.Score Then
1570:
                            lvi.SubItems(2).BackColor = Color.PaleGreen
1580:
                        Else
1590:
                            lvi.SubItems(2).BackColor = Color.PaleVioletRed
1600:
                        End If
1610:
                    Case "DECM"
1620:
                        rChecks = CallByName(Me, ItemArr(lvi.Index).Routine, CallType.Method, aPh)
1630:
                        ' Under DECM, the pass/fail row colours the percentage column, which holds
                        ' the PASS or FAIL text.
                        If InStr(lvi.Text, "06A401a") > 0 Then
1640:
                            lvi.SubItems(1).Text = "-"
1650:
                            If rChecks.Score Then
1660:
                                lvi.SubItems(2).Text = "PASS"
1670:
                            Else
1680:
                                lvi.SubItems(2).Text = "FAIL"
1690:
                            End If
1700:
                            lvi.SubItems(3).Text = "PASS"
1710:
                            lvi.SubItems(4).Text = "NA"

1720:
                            If rChecks.Score Then
1730:
                                lvi.SubItems(2).BackColor = Color.PaleGreen
1740:
                            Else
1750:
                                lvi.SubItems(2).BackColor = Color.PaleVioletRed
1760:
                            End If
1770:
                        ElseIf InStr(lvi.Text, "06A208a") Or InStr(lvi.Text, "06A212a") Then
1780:
                            ' No tooltip is set for these two checks, unlike the general DECM rows
                            ' below.
                            lvi.SubItems(1).Text = Replace(rChecks.Count, "-1", "-")
1790:
                            lvi.SubItems(2).Text = "NA"
1800:
                            lvi.SubItems(3).Text = Replace(rChecks.Goal, "-1", "-")
1810:
                            If Not bUseExempt Then
1820:
                                lvi.SubItems(4).Text = "-"
1830:
                            Else
1840:
                                lvi.SubItems(4).Text = Replace(Math.Round(rChecks.Exempt, 0), "-1", "-")
1850:
                            End If
1860:
                            If rChecks.Score Then
1870:
                                lvi.SubItems(1).BackColor = Color.PaleGreen
1880:
                            Else
1890:
                                lvi.SubItems(1).BackColor = Color.PaleVioletRed
1900:
                            End If
1910:
                        Else
1920:
                            lvi.SubItems(1).Text = Replace(rChecks.Count, "-1", "-")
1930:
                            lvi.SubItems(2).Text = Replace(Math.Round(rChecks.Percentage, 2), "-1", "-%")
1940:
                            lvi.SubItems(3).Text = Replace(rChecks.Goal, "-1", "-")
1950:
                            If Not bUseExempt Then
1960:
                                lvi.SubItems(4).Text = "-"
1970:
                            Else
1980:
                                lvi.SubItems(4).Text = Replace(Math.Round(rChecks.Exempt, 0), "-1", "-")
1990:
                            End If

2000:
                            If rChecks.Count <> -1 Then lvi.ToolTipText = rChecks.Count & " out of " & rChecks.Denom & " (" & Math.Round(rChecks.Percentage, 2) & "%)"
2010:
                            If rChecks.Score Then
2020:
                                lvi.SubItems(2).BackColor = Color.PaleGreen
2030:
                            Else
2040:
                                lvi.SubItems(2).BackColor = Color.PaleVioletRed
2050:
                            End If
2060:
                        End If
2070:
                End Select
            Next

            '       CLEANUP
2080:
            ' FileCloseEx acts on the active project, so imsPrior is activated first; it is then
            ' closed without saving and released.
            If Not imsPrior Is Nothing Then
2090:
                imsPrior.Activate()
2100:
                objProject.FileCloseEx(MSProject.PjSaveType.pjDoNotSave)
2110:
                imsPrior = Nothing
2120:
            End If
2130:
            imsCurr = Nothing
2140:
            If nDtFmt >= 0 Then objProject.DefaultDateFormat = nDtFmt

2150:
            RestoreProjAuto()

2160:
            Me.TopMost = False

2170:
            If Not bPrjErrExit Then
2180:
                ' The project is recalculated only on a normal finish, after the automation
                ' settings are restored.
                objProject.CalculateProject()
2190:
                MessageUser.ShowInfo(Me, "Process complete!", sApp)
2200:
            End If
2210:
            ' Brings the form back to the front once TopMost is off and any message is closed.
            Me.Activate()

2220:
        Catch ex As Exception
2230:
            ' An exception raised inside a check routine may carry its own procedure name and
            ' numbered label in Data. Otherwise the message uses this routine's name and Err.Erl,
            ' which reports the last numbered label reached here.
            If ex.Data.Contains("Procedure") Then
2240:
                MessageUser.ShowRuntimeError(Me, sApp, ex.Data("Procedure").ToString, CLng(ex.Data("ERL").ToString), Err.Number, ex.Message)
2250:
            Else
2260:
                MessageUser.ShowRuntimeError(Me, sApp, sMod, Err.Erl, Err.Number, ex.Message)
2270:
            End If
2280:
            ' The Catch block repeats the restore steps of the cleanup, without recalculating or
            ' reporting completion.
            If Not imsPrior Is Nothing Then
2290:
                imsPrior.Activate()
2300:
                objProject.FileCloseEx(MSProject.PjSaveType.pjDoNotSave)
2310:
            End If
2320:
            If Not imsCurr Is Nothing Then
                imsCurr = Nothing
            End If
2330:
            ' The -1 guard leaves the date format untouched if the failure came before it was
            ' read.
            If nDtFmt >= 0 Then objProject.DefaultDateFormat = nDtFmt
2340:
            ' bForceClose is set before Close. When this flag is already set at the start of a
            ' run, that run ends before any check.
            bForceClose = True
2350:
            RestoreProjAuto()
2360:
            ' The form closes after any runtime error, so a partial run never continues.
            Me.Close()
2370:
        End Try
    End Sub

End Class
