' Two schedule checks run against the open Microsoft Project schedule through objProject, and each
' returns its tally to the caller. Each one rebuilds the shared FILTERNAME filter: the first
' FilterEdit call creates or overwrites it, later calls append "And"/"Or" criteria, then
' SafeFilter applies it, SelectSheet selects every visible row and ActiveSelection.Tasks reads the
' matching tasks. Offending tasks are passed to InsertCurrentTag with sKey. On failure the
' procedure name and Err.Erl (the last numbered label reached) are added to the exception's Data
' only if absent, so an outer handler keeps the innermost location.
Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns how many started, unfinished, non-summary tasks with positive duration have a
    ''' PercentComplete that differs from the percentage expected from working time elapsed since
    ''' their actual start.
    ''' </summary>
    Public Function check_BRIDEVIK_InconsistentProgress(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As Long
10:
        Try
20:
30:
40:
50:
60:
            Dim dProgTotal As UInt64 = 0
            Dim dIssuesTotal As UInt64
70:
            Dim sStatMsg As String = tsslStatus.Text
80:
            Dim tTasks As Microsoft.Office.Interop.MSProject.Tasks
            Dim mTask As Microsoft.Office.Interop.MSProject.Task
90:
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Summary", Test:="equals", Value:="No", ShowInMenu:=False, ShowSummaryTasks:=False)
100:
            ' The Active criterion is added only when bProj10Pro is set; otherwise inactive tasks
            ' can pass the filter.
            If bProj10Pro Then
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False) 'not inactive task
            End If
110:
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Actual Start", Test:="does Not equal", Value:="NA", Operation:="And", ShowSummaryTasks:=False) 'actual start is not NA
120:
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Actual Finish", Test:="equals", Value:="NA", Operation:="And", ShowSummaryTasks:=False) 'actual finish is NA
130:
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Duration", Test:="Is greater than", Value:="0", Operation:="And", ShowSummaryTasks:=False) 'only where duration is greater than 0 as these measures are not applicable to milestones.
140:
            SafeFilter(FILTERNAME)
150:
            objProject.SelectSheet()
160:
            tTasks = objProject.ActiveSelection.Tasks
170:
            If Not tTasks Is Nothing Then
180:
                For Each mTask In tTasks
190:
                    dProgTotal += 1
200:
                    ' Status refresh and DoEvents run every tenth task, e.g. task 20 of 80 shows
                    ' "25% Complete".
                    If dProgTotal Mod 10 = 0 Then
210:
                        StatusBar(sStatMsg & " ... " & CStr(Math.Round(CDbl(dProgTotal) / CDbl(tTasks.Count) * 100, 0)) & "% Complete")
220:
                        System.Windows.Forms.Application.DoEvents()
230:
                    End If
240:
                    If Not mTask Is Nothing Then
250:
                        Dim sCalID As String = mTask.Calendar
260:
                        ' A task without its own calendar is measured on the project calendar.
                        If sCalID = "None" Then sCalID = objProject.ActiveProject.Calendar.Name
270:
                        ' DateDifference from actual start to status date over Duration gives
                        ' elapsed share, e.g. 1440 working minutes over a 2400-minute duration
                        ' gives 60.
                        Dim dPercComp As Double = CDbl(objProject.DateDifference(CDate(mTask.ActualStart), objProject.ActiveProject.StatusDate, objProject.ActiveProject.baseCalendars(sCalID)) / CDbl(mTask.Duration) * 100)
280:
                        ' Values strictly between 99 and 100, e.g. 99.6, become 99 rather than
                        ' rounding to 100 on a task that is not finished; all other values round
                        ' half away from zero.
                        If dPercComp > 99 And dPercComp < 100 Then
290:
                            dPercComp = 99
300:
                        Else
310:
                            dPercComp = Math.Round(dPercComp, 0, MidpointRounding.AwayFromZero)
320:
                        End If
330:
                        ' Any difference, even one point, counts as an issue and tags that task
                        ' alone.
                        If mTask.PercentComplete <> dPercComp Then
340:
                            dIssuesTotal += 1
350:
                            InsertCurrentTag(sKey, Nothing, mTask)
360:
                        End If
370:
                    End If
                Next
380:
            End If
390:
            check_BRIDEVIK_InconsistentProgress = dIssuesTotal
400:
        Catch ex As Exception
            With ex
410:
                If Not .Data.Contains("Procedure") Then
420:
                    .Data.Add("Procedure", "check_BRIDEVIK_InconsistentProgress")
430:
                    .Data.Add("ERL", Err.Erl.ToString)
440:
                End If
450:
                Throw ex
            End With
        End Try
    End Function

    ''' <summary>
    ''' Counts non-excluded tasks that lack predecessors or successors and scores them against a 5
    ''' percent goal over dDcmaDivNAF.
    ''' </summary>
    Public Function check_DCMA_MissingLogic(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
10:
        Try
20:
            Dim iCnt As Double = 0
30:
            Dim dThresh As Long = 5
40:
            Dim tTasks As Microsoft.Office.Interop.MSProject.Tasks = Nothing
50:
            ' Exempt stays 0 when exemptions are used but nothing matches, and is -1 when
            ' exemptions are off.
            check_DCMA_MissingLogic.Exempt = 0
60:
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:=TagFLD, Test:="does Not contain", Value:=DCMAXNAF, ShowSummaryTasks:=False)
70:
            If bUseExempt Then
80:
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=ExemptFLD, Test:="does Not contain", Value:=sExemptCode, Operation:="And", ShowSummaryTasks:=False)
90:
            Else
100:
                check_DCMA_MissingLogic.Exempt = -1 'show N/A
110:
            End If
120:
            ' Parenthesis starts a grouped clause, so the filter reads excluded-tag test And
            ' exempt test And (no predecessors Or no successors).
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Parenthesis:=True, FieldName:="", NewFieldName:="Predecessors", Test:="equals", Value:="", Operation:="And", ShowSummaryTasks:=False)
130:
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Successors", Test:="equals", Value:="", Operation:="Or", ShowSummaryTasks:=False)
140:
            SafeFilter(FILTERNAME)
150:
            objProject.SelectSheet()
160:
            tTasks = objProject.ActiveSelection.Tasks
170:
            If Not tTasks Is Nothing Then
180:
                iCnt = tTasks.Count
190:
                InsertCurrentTag(sKey, tTasks, Nothing)
200:
            End If
210:
            ' The same filter is rebuilt with the exempt test inverted, counting exempt tasks
            ' separately; those tasks are counted but not tagged.
            If bUseExempt Then
220:
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:=TagFLD, Test:="does Not contain", Value:=DCMAXNAF, ShowSummaryTasks:=False)
230:
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=ExemptFLD, Test:="contains", Value:=sExemptCode, Operation:="And", ShowSummaryTasks:=False)
240:
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Parenthesis:=True, FieldName:="", NewFieldName:="Predecessors", Test:="equals", Value:="", Operation:="And", ShowSummaryTasks:=False)
250:
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Successors", Test:="equals", Value:="", Operation:="Or", ShowSummaryTasks:=False)
260:
                SafeFilter(FILTERNAME)
270:
                objProject.SelectSheet()
280:
                tTasks = objProject.ActiveSelection.Tasks
290:
                If Not tTasks Is Nothing Then
300:
                    check_DCMA_MissingLogic.Exempt = tTasks.Count
310:
                End If
320:
            End If
330:
            check_DCMA_MissingLogic.Goal = " <= " & CStr(dThresh) 'define in terms of goal
340:
            check_DCMA_MissingLogic.Denom = CLng(dDcmaDivNAF)
350:
            check_DCMA_MissingLogic.Count = CLng(iCnt)
360:
            ' iCnt is a Double, so this is floating division, e.g. 3 of 120 gives 2.5; a zero
            ' denominator gives Infinity or NaN, and both score False.
            check_DCMA_MissingLogic.Percentage = iCnt / dDcmaDivNAF * 100
370:
            ' Score is True when the percentage is at or under the threshold, e.g. 2.5 passes and
            ' 6 fails.
            check_DCMA_MissingLogic.Score = check_DCMA_MissingLogic.Percentage <= dThresh
380:
        Catch ex As Exception
            With ex
390:
                If Not .Data.Contains("Procedure") Then
400:
                    .Data.Add("Procedure", "check_DCMA_MissingLogic")
410:
                    .Data.Add("ERL", Err.Erl.ToString)
420:
                End If
430:
                Throw ex
            End With
        End Try
    End Function

End Class
