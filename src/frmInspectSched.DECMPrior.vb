Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DECM 06A504a: the share of tasks started in the prior schedule whose Actual Start differs in
    ''' the current one (or was removed). Goal: 10 percent or less.
    ''' </summary>
    Public Function check_DECM_ActStartChg(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
        Return DECMPriorCheck("Actual Start", sKey, sExemptCode, 10, "check_DECM_ActStartChg")
    End Function

    ''' <summary>
    ''' DECM 06A504b: the share of tasks finished in the prior schedule whose Actual Finish differs
    ''' in the current one (or was removed). Goal: 10 percent or less.
    ''' </summary>
    Public Function check_DECM_ActFinishChg(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
        Return DECMPriorCheck("Actual Finish", sKey, sExemptCode, 10, "check_DECM_ActFinishChg")
    End Function

    ''' <summary>
    ''' DECM 06A506c: of the tasks the prior schedule forecast to start by the current status date,
    ''' the share that still have not started and whose forecast start now sits within one working
    ''' day after the status date, so the start moves along with each status date. Goal: 1 percent
    ''' or less.
    ''' </summary>
    Public Function check_DECM_RidingStatDate(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
        Return DECMPriorCheck("Riding", sKey, sExemptCode, 1, "check_DECM_RidingStatDate")
    End Function

    ''' <summary>
    ''' Compares the active, non-summary tasks of the current schedule with the same Unique IDs in
    ''' imsPrior, which DECMChecksPrep opened. The first pass leaves out the tasks whose exemption
    ''' field contains sExemptCode, counts and tags the offenders; the second pass (exemptions in
    ''' use) counts the exempt offenders into Exempt. Tasks missing from the prior schedule are
    ''' not compared. With no task to compare, the denominator falls back to 1.
    ''' </summary>
    Private Function DECMPriorCheck(ByVal sCheck As String, ByVal sKey As String, ByVal sExemptCode As String, ByVal lGoal As Long, ByVal sProc As String) As DCMACheck
10:     Dim oPrior As New Dictionary(Of Long, Microsoft.Office.Interop.MSProject.Task)
20:     Dim oTasks As Microsoft.Office.Interop.MSProject.Tasks
30:     Dim oTask As Microsoft.Office.Interop.MSProject.Task
40:     Dim oPriorTask As Microsoft.Office.Interop.MSProject.Task
50:     Dim dStatus As Date
60:     Dim dLimit As Date
70:     Dim bCompared As Boolean
80:     Dim bOffends As Boolean
90:     Dim dCount As Double = 0
100:    Dim dDenom As Double = 0
110:    Dim dExempt As Double = 0
120:    Try
130:        For Each oTask In imsPrior.Tasks
140:            If Not oTask Is Nothing Then oPrior(oTask.UniqueID) = oTask
150:        Next
160:        dStatus = CDate(objProject.ActiveProject.StatusDate)
            ' One working day after the status date on the project calendar.
170:        dLimit = objProject.DateAdd(dStatus, objProject.ActiveProject.HoursPerDay * MINSINHOUR)

180:        For Each sExemptTest As String In {"does not contain", "contains"}
190:            If sExemptTest = "contains" And Not bUseExempt Then Exit For
200:            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Summary", Test:="equals", Value:="No", ShowSummaryTasks:=False)
210:            If bProj10Pro Then
                    objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
                End If
220:            If bUseExempt Then
                    objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=ExemptFLD, Test:=sExemptTest, Value:=sExemptCode, Operation:="And", ShowSummaryTasks:=False)
                End If
230:            SafeFilter(FILTERNAME)
240:            objProject.SelectSheet()
250:            oTasks = objProject.ActiveSelection.Tasks
260:            If oTasks Is Nothing Then Continue For
270:            For Each oTask In oTasks
280:                If oTask Is Nothing OrElse Not oPrior.ContainsKey(oTask.UniqueID) Then Continue For
290:                oPriorTask = oPrior(oTask.UniqueID)
300:                If sCheck = "Riding" Then
                        ' Compared when the prior schedule had it unstarted and due to start by now.
310:                    bCompared = Not IsDate(oPriorTask.ActualStart) AndAlso CDate(oPriorTask.Start) <= dStatus
320:                    bOffends = bCompared AndAlso Not IsDate(oTask.ActualStart) AndAlso CDate(oTask.Start) <= dLimit
330:                Else
                        ' Compared when the prior schedule holds the actual date; texts match to the minute.
340:                    bCompared = oPriorTask.GetField(objProject.FieldNameToFieldConstant(sCheck)) <> "NA"
350:                    bOffends = bCompared AndAlso oTask.GetField(objProject.FieldNameToFieldConstant(sCheck)) <> oPriorTask.GetField(objProject.FieldNameToFieldConstant(sCheck))
360:                End If
370:                If sExemptTest = "contains" Then
380:                    If bOffends Then dExempt += 1
390:                ElseIf bCompared Then
400:                    dDenom += 1
410:                    If bOffends Then
420:                        dCount += 1
430:                        InsertCurrentTag(sKey, Nothing, oTask)
440:                    End If
450:                End If
460:            Next
470:        Next

480:        If dDenom = 0 Then dDenom = 1
490:        DECMPriorCheck.Exempt = If(bUseExempt, dExempt, -1)
500:        DECMPriorCheck.Count = dCount
510:        DECMPriorCheck.Denom = dDenom
520:        DECMPriorCheck.Percentage = dCount / dDenom * 100
530:        DECMPriorCheck.Goal = " <= " & lGoal
540:        DECMPriorCheck.Score = DECMPriorCheck.Percentage <= lGoal
550:    Catch ex As Exception
560:        If Not ex.Data.Contains("Procedure") Then
570:            ex.Data.Add("Procedure", sProc)
580:            ex.Data.Add("ERL", Err.Erl.ToString)
590:        End If
600:        Throw ex
        End Try
    End Function

End Class
