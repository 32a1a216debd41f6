' Two schedule inspections that run against the open Microsoft Project plan through objProject.
' Each applies a temporary filter named FILTERNAME and reads the tasks from the selected sheet
' rows. Matching tasks are tagged through InsertCurrentTag under sKey, the function returns how
' many it found, and the "All Tasks" filter is put back afterwards. The first check compares each
' summary task's own baseline dates with dates rolled up from its children through a formula on
' the custom field EmptyDateFLD, recalculating the project before each pass. The second counts
' unfinished detail tasks whose duration is not in days. On an error, each check adds its
' procedure name and the failing line label from Err.Erl to ex.Data, only if no earlier handler
' set them, and rethrows.
Imports MSP = Microsoft.Office.Interop.MSProject

Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form

#Region "----------- Schedule Metrics Inspection -----------"

#Region "Inspections which examine selected tasks"

    ''' <summary>
    ''' Counts summary tasks whose baseline start or finish differs from their children's, tagging
    ''' each such task at most once. The first pass sets EmptyDateFLD to [Baseline Start] with a
    ''' minimum rollup, so a summary row holds its children's earliest baseline start. The second
    ''' pass switches to [Baseline Finish] with a maximum rollup, giving the latest baseline finish.
    ''' The project is recalculated before each pass so the rollup is current. For example, a
    ''' summary with baseline start 3 Mar whose earliest child starts 5 Mar is counted in the start
    ''' pass. If its finish is also off, the finish pass finds its ID in sListTaggedPreviously and
    ''' skips it. If the selection is Nothing, lReturn stays 0.
    ''' </summary>
    Public Function check_BRIDEVIK_BSLSummAlign(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As Long
10:     Dim vtskToInsp As MSP.Tasks
        ' One variable serves both passes over the same selection. Rows that come back as Nothing,
        ' such as blank rows, are skipped and not counted toward progress.
        Dim tskCurrent As MSP.Task
20:     Dim lReturn As Long
        ' This is a pipe-delimited list of the UniqueIDs tagged in the start pass, each between
        ' pipes ("|112|"). The finish pass skips any ID it finds here, so it does not count a task
        ' a second time.
        Dim sListTaggedPreviously As String
30:     lReturn = 0
40:     sListTaggedPreviously = "|"
50:     Dim lTasksCount As Long
        ' Holds the status text from before the check starts, so each progress update appends to
        ' the original message instead of stacking up. Progress is shown every 50 tasks: at the
        ' 100th of 400 tasks it reads "... 25% - BSL Start". DoEvents then lets the form repaint.
        Dim sStatusMsg As String
60:     lTasksCount = 0
70:     sStatusMsg = Me.tsslStatus.Text
80:     Try
90:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, _
                FieldName:="Summary", Test:="equals", Value:="Yes", ShowInMenu:=False, ShowSummaryTasks:=False)
100:        SafeFilter(FILTERNAME)
110:        objProject.SelectSheet()
120:        vtskToInsp = objProject.ActiveSelection.Tasks
130:        If Not vtskToInsp Is Nothing Then
140:            objProject.CustomFieldSetFormula(FieldID:=objProject.FieldNameToFieldConstant(EmptyDateFLD), Formula:="[Baseline Start]")
150:            objProject.CustomFieldPropertiesEx(FieldID:=objProject.FieldNameToFieldConstant(EmptyDateFLD), Attribute:=MSP.PjFieldAttributes.pjFieldAttributeFormula, SummaryCalc:=Microsoft.Office.Interop.MSProject.PjSummaryCalc.pjCalcRollupMin, GraphicalIndicators:=False, AutomaticallyRolldownToAssn:=False)
160:            objProject.CalculateProject()
170:            For Each tskCurrent In vtskToInsp
180:                If Not tskCurrent Is Nothing Then
190:                    lTasksCount = lTasksCount + 1
200:                    If lTasksCount Mod 50 = 0 Then
210:                        Me.StatusBar(sStatusMsg & " ... " & CType(Math.Round((lTasksCount / vtskToInsp.Count) * 100, 0), String) & "% - BSL Start")
220:                        Application.DoEvents()
230:                    End If
240:                    If IsDate(tskCurrent.BaselineStart) And IsDate(tskCurrent.GetField(CType(objProject.FieldNameToFieldConstant(EmptyDateFLD), MSP.PjField))) Then
                            ' watch Short date versus Long date formats.  Need to match to compare
250:                        If objProject.DateFormat(tskCurrent.BaselineStart, objProject.DefaultDateFormat) <> objProject.DateFormat(tskCurrent.GetField(CType(objProject.FieldNameToFieldConstant(EmptyDateFLD), MSP.PjField)), objProject.DefaultDateFormat) Then
260:                            lReturn = lReturn + 1
270:                            sListTaggedPreviously = sListTaggedPreviously & tskCurrent.UniqueID & "|"
280:                            Me.InsertCurrentTag(sKey, Nothing, tskCurrent)
290:                        End If
300:                    Else
                            ' Reached when either value is not a date, for example a text
                            ' placeholder shown when no baseline is set. The two values are then
                            ' compared as plain text. If both sides show the same text, the task
                            ' is not counted. If one side is a date and the other is text, the
                            ' strings differ and the task is tagged.
                            If CStr(tskCurrent.BaselineStart) <> tskCurrent.GetField(CType(objProject.FieldNameToFieldConstant(EmptyDateFLD), MSP.PjField)) Then
310:                            lReturn = lReturn + 1
320:                            sListTaggedPreviously = sListTaggedPreviously & tskCurrent.UniqueID & "|"
330:                            Me.InsertCurrentTag(sKey, Nothing, tskCurrent)
340:                        End If
350:                    End If
360:                End If
                Next
370:            objProject.CustomFieldSetFormula(FieldID:=objProject.FieldNameToFieldConstant(EmptyDateFLD), Formula:="[Baseline Finish]")
380:            objProject.CustomFieldPropertiesEx(FieldID:=objProject.FieldNameToFieldConstant(EmptyDateFLD), Attribute:=MSP.PjFieldAttributes.pjFieldAttributeFormula, SummaryCalc:=Microsoft.Office.Interop.MSProject.PjSummaryCalc.pjCalcRollupMax, GraphicalIndicators:=False, AutomaticallyRolldownToAssn:=False)
390:            objProject.CalculateProject()
400:            lTasksCount = 0
410:            For Each tskCurrent In vtskToInsp
420:                If Not tskCurrent Is Nothing Then
430:                    lTasksCount = lTasksCount + 1
440:                    If lTasksCount Mod 50 = 0 Then
450:                        Me.StatusBar(sStatusMsg & " ... " & CType(Math.Round((lTasksCount / vtskToInsp.Count) * 100, 0), String) & "% - BSL Finish")
460:                        Application.DoEvents()
470:                    End If
480:                    If IsDate(tskCurrent.BaselineFinish) And IsDate(tskCurrent.GetField(CType(objProject.FieldNameToFieldConstant(EmptyDateFLD), MSP.PjField))) Then
                            ' watch Short date versus Long date formats.  Need to match to compare
490:                        If objProject.DateFormat(tskCurrent.BaselineFinish, objProject.DefaultDateFormat) <> objProject.DateFormat(tskCurrent.GetField(CType(objProject.FieldNameToFieldConstant(EmptyDateFLD), MSP.PjField)), objProject.DefaultDateFormat) Then
500:                            If InStr(sListTaggedPreviously, "|" & tskCurrent.UniqueID & "|") = 0 Then
510:                                lReturn = lReturn + 1
520:                                Me.InsertCurrentTag(sKey, Nothing, tskCurrent)
530:                            End If
540:                        End If
550:                    Else
560:                        If CStr(tskCurrent.BaselineFinish) <> tskCurrent.GetField(CType(objProject.FieldNameToFieldConstant(EmptyDateFLD), MSP.PjField)) Then
570:                            If InStr(sListTaggedPreviously, "|" & tskCurrent.UniqueID & "|") = 0 Then
580:                                lReturn = lReturn + 1
590:                                Me.InsertCurrentTag(sKey, Nothing, tskCurrent)
600:                            End If
610:                        End If
620:                    End If
630:                End If
                Next
640:        End If
650:        SafeFilter("All Tasks")
660:        check_BRIDEVIK_BSLSummAlign = lReturn
670:    Catch ex As Exception
680:        If Not ex.Data.Contains("Procedure") Then
690:            ex.Data.Add("Procedure", "check_DECM_InvalSummBsl")
700:            ex.Data.Add("ERL", Err.Erl.ToString())
710:        End If
720:        Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Non Day Durations Any non-days in Original Duration, Remaining or Actual units.</summary>
    ''' <returns>
    ''' Long.  Number of tasks with this issue. 
    ''' </returns>
    Public Function check_BRIDEVIK_NonDayDurs(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As Long
10:     Dim tasksCurrent As MSP.Tasks
20:     Try
30:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, _
                FieldName:="Summary", Test:="equals", Value:="No", ShowInMenu:=False, ShowSummaryTasks:=False)
40:         If bProj10Pro Then
                ' Runs only when bProj10Pro is set, adding an "Active equals Yes" condition so
                ' inactive tasks are left out. Each FilterEdit call with an empty FieldName adds
                ' another condition, joined by And, to the filter created just above. The Create
                ' call with OverwriteExisting must therefore come first. The Actual Finish
                ' condition keeps only unfinished tasks. The Duration test passes values like "3
                ' hrs" or "2 wks" and excludes "5 days". The result is the size of the whole
                ' filtered selection, tagged in one call.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
            End If
50:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Actual Finish", Test:="equals", Value:="NA", Operation:="And", ShowSummaryTasks:=False)
60:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Duration", Test:="does not contain", Value:="d", Operation:="And", ShowSummaryTasks:=False)
70:         SafeFilter(FILTERNAME)
80:         objProject.SelectSheet()
90:         tasksCurrent = objProject.ActiveSelection.Tasks
100:        If Not tasksCurrent Is Nothing Then
110:            check_BRIDEVIK_NonDayDurs = tasksCurrent.Count
120:            InsertCurrentTag(sKey, tasksCurrent, Nothing)
130:        End If
140:        SafeFilter("All Tasks")
150:    Catch ex As Exception
160:        If Not ex.Data.Contains("Procedure") Then
170:            ex.Data.Add("Procedure", "check_BRIDEVIK_NonDayDurs")
180:            ex.Data.Add("ERL", Err.Erl.ToString())
190:        End If
200:        Throw ex
        End Try

    End Function

#End Region

#End Region

End Class
