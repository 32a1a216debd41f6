' Runs a set of schedule checks against the open Microsoft Project plan, and each check returns
' how many tasks it flagged. Every check rebuilds the same named task filter from scratch,
' starting with non-summary tasks (and, in most checks, active ones), applies it through
' SafeFilter, selects the sheet and reads the visible tasks from ActiveSelection. Some checks
' count that whole selection at once, while others loop over it and test splits, dependencies or
' dates task by task. Flagged tasks go to InsertCurrentTag under the caller's key. Any error gets
' the procedure name and its line number added to its Data before it is rethrown, but a label
' already added by a deeper call is kept.
Imports Microsoft.Office.Interop.MSProject

Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts non-summary tasks whose EVTFLD value is PP, whose name does not match CLOSED -*, and
    ''' whose Actual Start is not NA, which means the task has started. The filter does all the
    ''' selecting here, so every visible task is counted and tagged at once by passing the whole
    ''' collection to InsertCurrentTag. If the selection is Nothing, the result stays 0.
    ''' </summary>
    Public Function check_BRIDEVIK_PPwithAS(sKey As String, Optional sExemptCode As String = "") As Long
10:     Dim colTasks As Tasks = Nothing
20:     Dim lCount As Long = 0
30:     Try
40:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True,
                FieldName:="Summary", Test:="equals", Value:="No", ShowInMenu:=False, ShowSummaryTasks:=False)
50:         If bProj10Pro Then
                ' An empty FieldName together with NewFieldName appends a criterion row, joined by
                ' And, to the filter created above. Inactive tasks therefore drop out only when
                ' bProj10Pro is set.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active",
                    Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
            End If
60:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=EVTFLD,
                Test:="equals", Value:="PP", Operation:="And", ShowSummaryTasks:=False)
70:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Name",
                Test:="does not equal", Value:="CLOSED -*", Operation:="And", ShowSummaryTasks:=False)
80:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Actual Start",
                Test:="does not equal", Value:="NA", Operation:="And", ShowSummaryTasks:=False)
90:         SafeFilter(FILTERNAME)
100:        objProject.SelectSheet()
110:        colTasks = objProject.ActiveSelection.Tasks
120:        If Not (colTasks Is Nothing) Then
130:            lCount = colTasks.Count
140:            InsertCurrentTag(sKey, colTasks, Nothing)
150:        End If
160:        check_BRIDEVIK_PPwithAS = lCount
170:    Catch ex As Exception
180:        If Not ex.Data.Contains("Procedure") Then
190:            ex.Data.Add("Procedure", "check_BRIDEVIK_PPwithAS")
200:            ex.Data.Add("ERL", Err.Erl.ToString)
210:        End If
220:        Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Flags a task when it has more than one split part, or when its single part does not run from
    ''' the task's own Start to its Finish. For example, a task with parts Mon–Tue and Thu–Fri has
    ''' Count 2 and is flagged, while a task with one part that matches its Start and Finish is not.
    ''' Each flagged task is counted and tagged on its own.
    ''' </summary>
    Public Function check_BRIDEVIK_SplitTasks(sKey As String, Optional sExemptCode As String = "") As Long
10:     Dim nTask As Task = Nothing
20:     Dim colTasks As Tasks = Nothing
30:     Dim lCount As Long = 0
40:     Try
50:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True,
                FieldName:="Summary", Test:="equals", Value:="No", ShowInMenu:=False, ShowSummaryTasks:=False)
60:         If bProj10Pro Then
                ' This filter only narrows the set to non-summary, optionally active tasks. The
                ' split test itself runs per task in the loop below.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active",
                    Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
            End If
70:         SafeFilter(FILTERNAME)
80:         objProject.SelectSheet()
90:         colTasks = objProject.ActiveSelection.Tasks
100:        If Not (colTasks Is Nothing) Then
110:            For Each nTask In colTasks
120:                If nTask.SplitParts.Count > 1 Then
130:                    lCount += 1
140:                    InsertCurrentTag(sKey, Nothing, nTask)
150:                ElseIf nTask.SplitParts.Count > 0 AndAlso (nTask.SplitParts(1).Start <> nTask.Start Or nTask.SplitParts(1).Finish <> nTask.Finish) Then
160:                    lCount += 1
170:                    InsertCurrentTag(sKey, Nothing, nTask)
180:                End If
190:            Next
200:        End If
210:        check_BRIDEVIK_SplitTasks = lCount
220:    Catch ex As Exception
230:        If Not ex.Data.Contains("Procedure") Then
240:            ex.Data.Add("Procedure", "check_BRIDEVIK_SplitTasks")
250:            ex.Data.Add("ERL", Err.Erl.ToString)
260:        End If
270:        Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Flags start-no-earlier-than tasks with predecessors whose constraint date falls no later
    ''' than five working days after a predecessor's finish. The window is HoursPerDay × 60 × 5
    ''' minutes, added through the application's DateAdd so it follows working time; with 8 hours
    ''' per day that is 2400 minutes. Only links whose other task is the predecessor are examined.
    ''' The first finish-to-start link inside the window flags the task and ends its loop, and any
    ''' other link type also ends the loop.
    ''' </summary>
    Public Function check_BRIDEVIK_SNET1WK(sKey As String, Optional sExemptCode As String = "") As Long
10:     Dim nTask As Task = Nothing
20:     Dim colTasks As Tasks = Nothing
30:     Dim tDep As TaskDependency = Nothing
40:     Dim dtDepToProcessed As Date = New Date(1900, 1, 1)
50:     Dim iBumpMinutes As Long = 0
60:     Dim lCount As Long = 0
70:     Try
80:         iBumpMinutes = objProject.ActiveProject.HoursPerDay * 60 * 5
90:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True,
                FieldName:="Summary", Test:="equals", Value:="No", ShowInMenu:=False, ShowSummaryTasks:=False)
100:        If bProj10Pro Then
                ' Whether or not this row is added, the constraint and predecessor rows below are
                ' still appended with And to the same filter.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active",
                    Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
            End If
110:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Constraint Type",
                Test:="equals", Value:="Start No Earlier Than", Operation:="And", ShowSummaryTasks:=False)
120:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Predecessors",
                Test:="does not equal", Value:="", Operation:="And", ShowSummaryTasks:=False)
130:        SafeFilter(FILTERNAME)
140:        objProject.SelectSheet()
150:        colTasks = objProject.ActiveSelection.Tasks
160:        If Not (colTasks Is Nothing) Then
170:            For Each nTask In colTasks
180:                For Each tDep In nTask.TaskDependencies
190:                    If tDep.From.ID <> nTask.ID Then
200:                        If tDep.Type = PjTaskLinkType.pjFinishToStart Then
210:                            dtDepToProcessed = objProject.DateAdd(tDep.From.Finish, iBumpMinutes)
220:                            If nTask.ConstraintDate <= dtDepToProcessed Then
230:                                InsertCurrentTag(sKey, Nothing, nTask)
240:                                lCount += 1
250:                                Exit For
260:                            End If
270:                        Else
280:                            Exit For
290:                        End If
300:                    End If
310:                Next tDep
320:            Next nTask
330:        End If
340:        check_BRIDEVIK_SNET1WK = lCount
350:    Catch ex As Exception
360:        If Not ex.Data.Contains("Procedure") Then
370:            ex.Data.Add("Procedure", "check_BRIDEVIK_SNET1WK")
380:            ex.Data.Add("ERL", Err.Erl.ToString)
390:        End If
400:        Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Flags constrained tasks, meaning any constraint type other than As Soon As Possible, that
    ''' have a successor which is also constrained. Only links whose other task is the successor are
    ''' checked. The first constrained successor counts the task once and stops its loop, so a task
    ''' with three constrained successors still adds 1.
    ''' </summary>
    Public Function check_BRIDEVIK_ConsecConst(sKey As String, Optional sExemptCode As String = "") As Long
10:     Dim nTask As Task = Nothing
20:     Dim colTasks As Tasks = Nothing
30:     Dim tDep As TaskDependency = Nothing
40:     Dim lCount As Long = 0
50:     Try
60:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True,
                FieldName:="Summary", Test:="equals", Value:="No", ShowInMenu:=False, ShowSummaryTasks:=False)
70:         If bProj10Pro Then
                ' Together with the rows below, the filter keeps only constrained tasks that have
                ' at least one successor, so the loop never visits unconstrained tasks.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active",
                    Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
            End If
80:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Constraint Type",
                Test:="does not equal", Value:="As Soon As Possible", Operation:="And", ShowSummaryTasks:=False)
90:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Successors",
                Test:="does not equal", Value:="", Operation:="And", ShowSummaryTasks:=False)
100:        SafeFilter(FILTERNAME)
110:        objProject.SelectSheet()
120:        colTasks = objProject.ActiveSelection.Tasks
130:        If Not (colTasks Is Nothing) Then
140:            For Each nTask In colTasks
                    'Loop through each task that has a successor
150:                For Each tDep In nTask.TaskDependencies
160:                    If tDep.To.ID <> nTask.ID Then
                            'Determine if successor is constrained
170:                        If tDep.To.ConstraintType <> PjConstraint.pjASAP Then
180:                            lCount += 1
190:                            InsertCurrentTag(sKey, Nothing, nTask)
200:                            Exit For
210:                        End If
220:                    End If
230:                Next tDep
240:            Next nTask
250:        End If
260:        check_BRIDEVIK_ConsecConst = lCount
270:    Catch ex As Exception
280:        If Not ex.Data.Contains("Procedure") Then
290:            ex.Data.Add("Procedure", "check_BRIDEVIK_ConsecConst")
300:            ex.Data.Add("ERL", Err.Erl.ToString)
310:        End If
320:        Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Flags start-no-earlier-than tasks whose scheduled Start has moved past their constraint
    ''' date. Both values must pass IsDate before they are compared. A task that starts exactly on
    ''' its constraint date is not flagged.
    ''' </summary>
    Public Function check_BRIDEVIK_SNETPush(sKey As String, Optional sExemptCode As String = "") As Long
10:     Dim nTask As Task = Nothing
20:     Dim colTasks As Tasks = Nothing
30:     Dim lCount As Long = 0
40:     Try
50:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True,
                FieldName:="Summary", Test:="equals", Value:="No", ShowInMenu:=False, ShowSummaryTasks:=False)
60:         If bProj10Pro Then
                ' Dates are compared in the loop rather than in the filter, so these rows decide
                ' only which tasks are eligible.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active",
                    Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
            End If
70:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Constraint Type",
                Test:="equals", Value:="Start No Earlier Than", Operation:="And", ShowSummaryTasks:=False)
80:         SafeFilter(FILTERNAME)
90:         objProject.SelectSheet()
100:        colTasks = objProject.ActiveSelection.Tasks
110:        If Not (colTasks Is Nothing) Then
120:            For Each nTask In colTasks
                    'Determine if the start of the task has been pushed later than its constraint date
130:                If IsDate(nTask.Start) And IsDate(nTask.ConstraintDate) AndAlso nTask.Start > nTask.ConstraintDate Then
140:                    lCount += 1
150:                    InsertCurrentTag(sKey, Nothing, nTask)
160:                End If
170:            Next nTask
180:        End If
190:        check_BRIDEVIK_SNETPush = lCount
200:    Catch ex As Exception
210:        If Not ex.Data.Contains("Procedure") Then
220:            ex.Data.Add("Procedure", "check_BRIDEVIK_SNETPush")
230:            ex.Data.Add("ERL", Err.Erl.ToString)
240:        End If
250:        Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reports manually scheduled tasks, which needs Project version 14 or later. On older versions
    ''' the user is told the check is skipped, and the function returns its default of 0. Unlike the
    ''' other checks here, it resets the view to the All Tasks filter after tagging. That reset also
    ''' happens when the selection is Nothing, in which case the count stays 0.
    ''' </summary>
    Public Function check_BRIDEVIK_ManSched(sKey As String, Optional sExemptCode As String = "") As Long
10:     Dim ColTasks As Tasks
20:     Try
30:         If CLng(objProject.Version) >= 14 Then
40:             objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True,
                    FieldName:="Task Mode", Test:="equals", Value:="Manually Scheduled", ShowInMenu:=False, ShowSummaryTasks:=False)
50:             If objProject.Edition = PjEditionType.pjEditionProfessional Then
                    ' Here the Active criterion depends on Edition = pjEditionProfessional rather than bProj10Pro.
                    objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active",
                        Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
                End If
60:             SafeFilter(FILTERNAME)
70:             objProject.SelectSheet()
80:             ColTasks = objProject.ActiveSelection.Tasks
90:             If Not (ColTasks Is Nothing) Then
100:                check_BRIDEVIK_ManSched = ColTasks.Count
110:                InsertCurrentTag(sKey, ColTasks, Nothing)
120:            End If
130:            SafeFilter("All Tasks")
140:        Else
150:            MessageUser.ShowInfo(Me, "Tasks may only be manually scheduled in Project version 2010 or greater. This check will be skipped.", sApp)
160:        End If
170:    Catch ex As Exception
180:        If Not ex.Data.Contains("Procedure") Then
190:            ex.Data.Add("Procedure", "check_BRIDEVIK_ManSched")
200:            ex.Data.Add("ERL", Err.Erl.ToString)
210:        End If
220:        Throw ex
        End Try
    End Function

End Class
