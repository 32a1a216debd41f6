Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DCMA 2: the share of the predecessor links of incomplete tasks that carry a lead (negative
    ''' lag); the goal is none. Like check_DCMA_Lags it counts links, not tasks, and tags each task
    ''' with a lead once. Links into exempt tasks are left out of both counts, and their leads are
    ''' counted in Exempt. With no links the percentage stays 0.
    ''' </summary>
    Public Function check_DCMA_Leads(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
10:     Dim tTasks As Microsoft.Office.Interop.MSProject.Tasks
20:     Dim mTask As Microsoft.Office.Interop.MSProject.Task
30:     Dim mDep As Microsoft.Office.Interop.MSProject.TaskDependency
40:     Dim bExempt As Boolean
50:     Dim bTagged As Boolean
60:     Dim dLinks As Double = 0
70:     Dim dLeads As Double = 0
80:     Try
90:         check_DCMA_Leads.Exempt = If(bUseExempt, 0, -1)
100:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:=TagFLD, Test:="does Not contain", Value:=DCMAXNAF, ShowSummaryTasks:=False)
110:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Predecessors", Test:="does Not equal", Value:="", Operation:="And", ShowSummaryTasks:=False)
120:        SafeFilter(FILTERNAME)
130:        objProject.SelectSheet()
140:        tTasks = objProject.ActiveSelection.Tasks
150:        If Not tTasks Is Nothing Then
160:            For Each mTask In tTasks
170:                bExempt = bUseExempt AndAlso InStr(mTask.GetField(objProject.FieldNameToFieldConstant(ExemptFLD)), sExemptCode) <> 0
180:                bTagged = False
190:                For Each mDep In mTask.TaskDependencies
                        ' TaskDependencies holds the links both ways; only those into this task count.
200:                    If mDep.To.ID <> mTask.ID Then Continue For
210:                    If bExempt Then
220:                        If mDep.Lag < 0 Then check_DCMA_Leads.Exempt += 1
230:                        Continue For
240:                    End If
250:                    dLinks += 1
260:                    If mDep.Lag < 0 Then
270:                        dLeads += 1
280:                        If Not bTagged Then InsertCurrentTag(sKey, Nothing, mTask)
290:                        bTagged = True
300:                    End If
310:                Next
320:            Next
330:        End If
340:        check_DCMA_Leads.Count = dLeads
350:        check_DCMA_Leads.Denom = dLinks
360:        If dLinks <> 0 Then check_DCMA_Leads.Percentage = dLeads / dLinks * 100
370:        check_DCMA_Leads.Goal = " = 0"
380:        check_DCMA_Leads.Score = check_DCMA_Leads.Percentage <= 0
390:    Catch ex As Exception
400:        If Not ex.Data.Contains("Procedure") Then
410:            ex.Data.Add("Procedure", "check_DCMA_Leads")
420:            ex.Data.Add("ERL", Err.Erl.ToString)
430:        End If
440:        Throw ex
        End Try
    End Function

    ''' <summary>
    ''' DCMA 9: tasks not tagged X-TOT with a forecast start or finish before the status date (no
    ''' actual yet) or an actual start or finish after it, over dDcmaDivTOT; the goal is none.
    ''' Exempt tasks with invalid dates are counted in Exempt instead.
    ''' </summary>
    Public Function check_DCMA_InvalidDates(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
10:     Dim tTasks As Microsoft.Office.Interop.MSProject.Tasks
20:     Dim mTask As Microsoft.Office.Interop.MSProject.Task
30:     Dim dStatDate As Date
40:     Dim bInvalid As Boolean
50:     Dim dCount As Double = 0
60:     Try
70:         check_DCMA_InvalidDates.Exempt = If(bUseExempt, 0, -1)
80:         dStatDate = objProject.ActiveProject.StatusDate
90:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:=TagFLD, Test:="does Not contain", Value:=DCMAXTOT, ShowSummaryTasks:=False)
100:        SafeFilter(FILTERNAME)
110:        objProject.SelectSheet()
120:        tTasks = objProject.ActiveSelection.Tasks
130:        If Not tTasks Is Nothing Then
140:            For Each mTask In tTasks
150:                If IsDate(mTask.ActualStart) Then
160:                    bInvalid = CDate(mTask.ActualStart) > dStatDate
170:                Else
180:                    bInvalid = CDate(mTask.Start) < dStatDate
190:                End If
200:                If IsDate(mTask.ActualFinish) Then
210:                    bInvalid = bInvalid Or CDate(mTask.ActualFinish) > dStatDate
220:                Else
230:                    bInvalid = bInvalid Or CDate(mTask.Finish) < dStatDate
240:                End If
250:                If Not bInvalid Then Continue For
260:                If bUseExempt AndAlso InStr(mTask.GetField(objProject.FieldNameToFieldConstant(ExemptFLD)), sExemptCode) <> 0 Then
270:                    check_DCMA_InvalidDates.Exempt += 1
280:                Else
290:                    dCount += 1
300:                    InsertCurrentTag(sKey, Nothing, mTask)
310:                End If
320:            Next
330:        End If
340:        check_DCMA_InvalidDates.Count = dCount
350:        check_DCMA_InvalidDates.Denom = CLng(dDcmaDivTOT)
360:        check_DCMA_InvalidDates.Percentage = dCount / dDcmaDivTOT * 100
370:        check_DCMA_InvalidDates.Goal = " = 0"
380:        check_DCMA_InvalidDates.Score = check_DCMA_InvalidDates.Percentage <= 0
390:    Catch ex As Exception
400:        If Not ex.Data.Contains("Procedure") Then
410:            ex.Data.Add("Procedure", "check_DCMA_InvalidDates")
420:            ex.Data.Add("ERL", Err.Erl.ToString)
430:        End If
440:        Throw ex
        End Try
    End Function

    ''' <summary>
    ''' DCMA 11: of the tasks not tagged X-TOT (and not exempt) whose baseline finish is on or before
    ''' the status date, the share not finished or finished after the baseline finish; at most 5
    ''' percent. With no such task the percentage stays 0. Exempt counts the exempt missed tasks.
    ''' </summary>
    Public Function check_DCMA_MissedTasks(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
10:     Dim tTasks As Microsoft.Office.Interop.MSProject.Tasks
20:     Dim mTask As Microsoft.Office.Interop.MSProject.Task
30:     Dim dDue As Double = 0
40:     Dim dCount As Double = 0
50:     Dim lGoal As Long = 5
55:     Dim bMissed As Boolean
60:     Try
70:         check_DCMA_MissedTasks.Exempt = If(bUseExempt, 0, -1)
80:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:=TagFLD, Test:="does Not contain", Value:=DCMAXTOT, ShowSummaryTasks:=False)
90:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Baseline Finish", Test:="is less than or equal to", Value:=objProject.ActiveProject.StatusDate, Operation:="And", ShowSummaryTasks:=False)
100:        SafeFilter(FILTERNAME)
110:        objProject.SelectSheet()
120:        tTasks = objProject.ActiveSelection.Tasks
130:        If Not tTasks Is Nothing Then
140:            For Each mTask In tTasks
150:                bMissed = Not IsDate(mTask.ActualFinish) OrElse CDate(mTask.ActualFinish) > CDate(mTask.BaselineFinish)
160:                If bUseExempt AndAlso InStr(mTask.GetField(objProject.FieldNameToFieldConstant(ExemptFLD)), sExemptCode) <> 0 Then
170:                    If bMissed Then check_DCMA_MissedTasks.Exempt += 1
180:                    Continue For
185:                End If
190:                dDue += 1
200:                If bMissed Then
210:                    dCount += 1
220:                    InsertCurrentTag(sKey, Nothing, mTask)
230:                End If
240:            Next
250:        End If
260:        check_DCMA_MissedTasks.Count = dCount
270:        check_DCMA_MissedTasks.Denom = dDue
280:        If dDue <> 0 Then check_DCMA_MissedTasks.Percentage = dCount / dDue * 100
290:        check_DCMA_MissedTasks.Goal = " <= " & lGoal
300:        check_DCMA_MissedTasks.Score = check_DCMA_MissedTasks.Percentage <= lGoal
310:    Catch ex As Exception
320:        If Not ex.Data.Contains("Procedure") Then
330:            ex.Data.Add("Procedure", "check_DCMA_MissedTasks")
340:            ex.Data.Add("ERL", Err.Erl.ToString)
350:        End If
360:        Throw ex
        End Try
    End Function

End Class
