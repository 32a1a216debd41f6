Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DCMA 12: the Critical Path Test, pass or fail only. It is the same test as DECM 06A401a.
    ''' </summary>
    Public Function check_DCMA_CritPathTest(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
        check_DCMA_CritPathTest = check_DECM_CritPath(sKey, sExemptCode)
    End Function

    ''' <summary>
    ''' DCMA 13: Critical Path Length Index = (CPL + TF) / CPL, at least 0.95. The end point is the
    ''' unfinished non-summary task with the latest finish (of those finishing together, the one with
    ''' the least total float); CPL is the working time from the status date to its finish and TF its
    ''' total float. The unfinished tasks with no more float than the end point, its critical path,
    ''' are tagged. With no unfinished task, or an end point not after the status date, the index is
    ''' -1 (shown as "-%") and the check is not failed. Count, Denom and Exempt are -1.
    ''' </summary>
    Public Function check_DCMA_CPLI(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
10:     Dim tTasks As Microsoft.Office.Interop.MSProject.Tasks
20:     Dim mTask As Microsoft.Office.Interop.MSProject.Task
30:     Dim mEnd As Microsoft.Office.Interop.MSProject.Task = Nothing
40:     Dim dCPL As Double
50:     Dim dTF As Double
60:     Dim dGoal As Double = 0.95
70:     Try
80:         check_DCMA_CPLI.Count = -1
90:         check_DCMA_CPLI.Denom = -1
100:        check_DCMA_CPLI.Exempt = -1
110:        check_DCMA_CPLI.Percentage = -1
120:        check_DCMA_CPLI.Goal = " >= " & CStr(dGoal)
130:        check_DCMA_CPLI.Score = True
140:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Summary", Test:="equals", Value:="No", ShowSummaryTasks:=False)
150:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Actual Finish", Test:="equals", Value:="NA", Operation:="And", ShowSummaryTasks:=False)
160:        If bProj10Pro Then
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
            End If
170:        SafeFilter(FILTERNAME)
180:        objProject.SelectSheet()
190:        tTasks = objProject.ActiveSelection.Tasks
200:        If tTasks Is Nothing Then Return check_DCMA_CPLI
210:        For Each mTask In tTasks
220:            If mEnd Is Nothing OrElse CDate(mTask.Finish) > CDate(mEnd.Finish) OrElse
                        (CDate(mTask.Finish) = CDate(mEnd.Finish) AndAlso mTask.TotalSlack < mEnd.TotalSlack) Then mEnd = mTask
230:        Next
240:        dCPL = objProject.DateDifference(objProject.ActiveProject.StatusDate, mEnd.Finish)
250:        If dCPL <= 0 Then Return check_DCMA_CPLI
260:        dTF = mEnd.TotalSlack
270:        For Each mTask In tTasks
280:            If mTask.TotalSlack <= dTF Then InsertCurrentTag(sKey, Nothing, mTask)
290:        Next
300:        check_DCMA_CPLI.Percentage = (dCPL + dTF) / dCPL
310:        check_DCMA_CPLI.Score = check_DCMA_CPLI.Percentage >= dGoal
320:    Catch ex As Exception
330:        If Not ex.Data.Contains("Procedure") Then
340:            ex.Data.Add("Procedure", "check_DCMA_CPLI")
350:            ex.Data.Add("ERL", Err.Erl.ToString)
360:        End If
370:        Throw ex
        End Try
    End Function

    ''' <summary>
    ''' DCMA 14: Baseline Execution Index = tasks finished / tasks whose baseline finish is on or
    ''' before the status date, at least 0.95, over the tasks not tagged X-TOT and not exempt. Count
    ''' and Denom are those two counts; Exempt carries the Hit Task Percentage, the share of those
    ''' due tasks finished on or before their baseline finish. The due tasks not finished are tagged.
    ''' With no due task the index and HTP are -1 (shown as "-%") and the check is not failed.
    ''' </summary>
    Public Function check_DCMA_BEI(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
10:     Dim tTasks As Microsoft.Office.Interop.MSProject.Tasks
20:     Dim mTask As Microsoft.Office.Interop.MSProject.Task
30:     Dim dStatDate As Date
40:     Dim bDue As Boolean
50:     Dim dDue As Double = 0
60:     Dim dDone As Double = 0
70:     Dim dHit As Double = 0
80:     Dim dGoal As Double = 0.95
90:     Try
100:        check_DCMA_BEI.Percentage = -1
110:        check_DCMA_BEI.Exempt = -1
120:        check_DCMA_BEI.Goal = " >= " & CStr(dGoal)
130:        check_DCMA_BEI.Score = True
140:        dStatDate = objProject.ActiveProject.StatusDate
150:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:=TagFLD, Test:="does Not contain", Value:=DCMAXTOT, ShowSummaryTasks:=False)
160:        If bUseExempt Then
170:            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=ExemptFLD, Test:="does Not contain", Value:=sExemptCode, Operation:="And", ShowSummaryTasks:=False)
180:        End If
190:        SafeFilter(FILTERNAME)
200:        objProject.SelectSheet()
210:        tTasks = objProject.ActiveSelection.Tasks
220:        If Not tTasks Is Nothing Then
230:            For Each mTask In tTasks
240:                bDue = IsDate(mTask.BaselineFinish) AndAlso CDate(mTask.BaselineFinish) <= dStatDate
250:                If bDue Then dDue += 1
260:                If IsDate(mTask.ActualFinish) Then
270:                    dDone += 1
280:                    If bDue AndAlso CDate(mTask.ActualFinish) <= CDate(mTask.BaselineFinish) Then dHit += 1
290:                ElseIf bDue Then
300:                    InsertCurrentTag(sKey, Nothing, mTask)
310:                End If
320:            Next
330:        End If
340:        check_DCMA_BEI.Count = dDone
350:        check_DCMA_BEI.Denom = dDue
360:        If dDue <> 0 Then
370:            check_DCMA_BEI.Percentage = dDone / dDue
380:            check_DCMA_BEI.Exempt = dHit / dDue * 100
390:            check_DCMA_BEI.Score = check_DCMA_BEI.Percentage >= dGoal
400:        End If
410:    Catch ex As Exception
420:        If Not ex.Data.Contains("Procedure") Then
430:            ex.Data.Add("Procedure", "check_DCMA_BEI")
440:            ex.Data.Add("ERL", Err.Erl.ToString)
450:        End If
460:        Throw ex
        End Try
    End Function

End Class
