' Computes two schedule-quality checks on the active Microsoft Project plan, each returned as a
' DCMACheck: the share of predecessor links that carry a lag, and the share of links that are
' finish-to-start. Both rewrite the shared filter FILTERNAME through FilterEdit, apply it with
' SafeFilter, then select the sheet and read ActiveSelection.Tasks, so the filter must be rebuilt
' before each selection. Tasks whose TagFLD holds DCMAXNAF are left out. When bUseExempt is set,
' tasks whose ExemptFLD holds sExemptCode are counted apart in Exempt, and offending tasks are
' tagged under sKey through InsertCurrentTag.
Imports Microsoft.Office.Interop.MSProject

Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Lag links are counted from the Predecessors text, not from TaskDependency objects. The
    ''' denominator is every comma-separated entry on eligible tasks, and the numerator is every
    ''' entry containing "+". For example, 4 lag entries among 80 links give 5 percent, which still
    ''' passes against the limit of 5.
    ''' </summary>
    Public Function check_DCMA_Lags(sKey As String, Optional sExemptCode As String = "") As DCMACheck
        ' Count Tasks With Lag
        Dim dLinks As Double = 0
        Dim dLags As Double = 0
        ' Pass limit in percent; Score is true when Percentage is at or below it.
        Dim targ_lag As Long = 5

        Dim iCurrCompleted As Long = 0, iCurrTotal As Long = 0
        Dim aryDep() As Object = Nothing, i As Integer
        Dim tskSel As Tasks = Nothing, tskC As Task

        Try
            check_DCMA_Lags.Exempt = 0
            ' Create with OverwriteExisting replaces any previous FILTERNAME, so each pass starts
            ' from this single clause and the later FilterEdit calls append to it with And.
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:=TagFLD, Test:="does Not contain", Value:=DCMAXNAF, ShowSummaryTasks:=False)

            If bUseExempt Then
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=ExemptFLD, Test:="does Not contain", Value:=sExemptCode, Operation:="And", ShowSummaryTasks:=False)
            Else
                ' Without exemptions, Exempt holds True rather than a count, and no exempt clause
                ' is added to the filter.
                check_DCMA_Lags.Exempt = True
            End If
            ' Keeps only tasks with at least one predecessor, so every selected task contributes
            ' links to the denominator.
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Predecessors", Test:="does Not equal", Value:="", Operation:="And", ShowSummaryTasks:=False)

            'conditional autofilter safe

            SafeFilter(FILTERNAME)

            objProject.SelectSheet()
            tskSel = objProject.ActiveSelection.Tasks
            'tasks with predecessor

            If Not tskSel Is Nothing Then
                For Each tskItem In tskSel
                    If Not tskItem Is Nothing Then
                        aryDep = Split(tskItem.Predecessors, ",")
                        ' Splitting on commas gives one element per predecessor entry, so UBound
                        ' plus one is the link count; a Predecessors value of "3,7SS+2d" adds 2.
                        dLinks = dLinks + UBound(aryDep) + 1
                    End If
                Next
            End If


            'Count tasks with lag 
            GetDurationDisplay(objProject.ActiveProject.DefaultDurationUnits)

            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:=TagFLD, Test:="does Not contain", Value:=DCMAXNAF, ShowSummaryTasks:=False)

            If bUseExempt Then

                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=ExemptFLD, Test:="does Not contain", Value:=sExemptCode, Operation:="And", ShowSummaryTasks:=False)
            End If
            ' The second pass narrows to tasks with a "+" anywhere in Predecessors; the filter is
            ' recreated from scratch because the first pass's clauses would otherwise remain.
            objProject.FilterEdit(Name:=FILTERNAME, TaskFIlter:=True, FieldName:="", NewFieldName:="Predecessors", Test:="contains", Value:="+", Operation:="And", ShowSummaryTasks:=False)

            'conditional autofilter safe
            SafeFilter(FILTERNAME)



            objProject.SelectSheet()
            tskSel = objProject.ActiveSelection.Tasks
            'tasks with predecessor
            If Not tskSel Is Nothing Then
                ' The whole selection of lagged tasks is tagged at once under sKey, before the
                ' entries are counted.
                Call InsertCurrentTag(sKey, tskSel, Nothing)

                For Each tskItem In tskSel
                    If tskItem Is Nothing Then
                        Continue For

                    End If

                    aryDep = Split(tskItem.Predecessors, ",")
                    For i = LBound(aryDep) To UBound(aryDep)


                        ' Lag is counted per entry, not per task, so a task with two lagged
                        ' predecessors adds 2; an entry with a negative offset such as "4FS-1d"
                        ' has no "+" and is not counted.
                        If InStr(aryDep(i), "+") > 0 Then
                            dLags = dLags + 1
                        End If

                    Next
                Next
            Else
                dLags = 0
            End If


            If bUseExempt Then
                'refresh exempt counts
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:=TagFLD, Test:="does Not contain", Value:=DCMAXNAF, ShowSummaryTasks:=False)

                ' This pass flips the exempt clause to "contains", so Exempt counts lag entries on
                ' exempt tasks only; those tasks were kept out of dLags and dLinks above.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=ExemptFLD, Test:="contains", Value:=sExemptCode, Operation:="And", ShowSummaryTasks:=False)
                objProject.FilterEdit(Name:=FILTERNAME, TaskFIlter:=True, FieldName:="", NewFieldName:="Predecessors", Test:="contains", Value:="+", Operation:="And", ShowSummaryTasks:=False)

                'conditional autofilter safe
                SafeFilter(FILTERNAME)

                objProject.SelectSheet()
                tskSel = objProject.ActiveSelection.Tasks
                'tasks with predecessor
                If Not tskSel Is Nothing Then

                    For Each tskItem In tskSel
                        If tskItem Is Nothing Then
                            Continue For

                        End If

                        aryDep = Split(tskItem.Predecessors, ",")
                        For i = LBound(aryDep) To UBound(aryDep)


                            If InStr(aryDep(i), "+") > 0 Then
                                check_DCMA_Lags.Exempt += 1
                            End If

                        Next
                    Next

                End If

            End If
            check_DCMA_Lags.Count = dLags

            check_DCMA_Lags.Denom = dLinks

            ' With no links the division is skipped, and Percentage is not set by this method.
            If dLinks <> 0 Then
                check_DCMA_Lags.Percentage = dLags / dLinks * 100
            End If


            check_DCMA_Lags.Goal = " <= " & CStr(targ_lag)

            check_DCMA_Lags.Score = (check_DCMA_Lags.Percentage <= targ_lag)

        Catch ex As Exception
            ' Only the first procedure to catch the exception records its name and error line, so
            ' ex.Data keeps the innermost failing check for the callers.
            If Not ex.Data.Contains("Procedure") Then
                ex.Data.Add("Procedure", "check_DCMA_Lags")
                ex.Data.Add("ERL", Err().Erl.ToString)

            End If
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Unlike the lag check, links are read as TaskDependency objects, and exempt tasks are dropped
    ''' link by link inside the loop instead of by the filter. Count is the number of non-FS links
    ''' and Percentage is the FS share, so 95 FS links out of 100 give 95 percent and pass against
    ''' the target of 90.
    ''' </summary>
    Public Function check_DCMA_FSRels(sKey As String, Optional sExemptCode As String = "") As DCMACheck
        Dim tskSel As Tasks = Nothing, tskC As Task = Nothing, tskTDC As TaskDependency = Nothing

        Dim dRelSum As Double = 0, dFSSum As Double = 0


        Dim targ_nofs As Long = 90
        Dim lNAF As Long = 0
        Dim sMsg As String = ""
        Dim bGoodTask As Boolean = True

        Try
            If bUseExempt Then
                check_DCMA_FSRels.Exempt = 0
            Else
                check_DCMA_FSRels.Exempt = True
            End If

            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:=TagFLD, Test:="does Not contain", Value:=DCMAXNAF, ShowSummaryTasks:=False)

            ' No exempt clause is added here; exemption is decided per task below by reading
            ' ExemptFLD.
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Predecessors", Test:="does Not equal", Value:="", Operation:="And", ShowSummaryTasks:=False)

            'conditional autofilter safe

            SafeFilter(FILTERNAME)

            objProject.SelectSheet()
            tskSel = objProject.ActiveSelection.Tasks
            'tasks with predecessor
            If Not tskSel Is Nothing Then

                ' The current status text is saved so that progress can be appended to it without
                ' accumulating.
                sMsg = Me.tsslStatus.Text

                For Each tskC In tskSel
                    If tskC Is Nothing Then
                        Continue For
                    End If

                    bGoodTask = True

                    lNAF = lNAF + 1
                    ' Every 50 tasks the status bar shows progress; for example, task 50 of 200
                    ' reports 25% Complete. DoEvents lets the form repaint during long plans.
                    If lNAF Mod 50 = 0 Then
                        Call StatusBar(sMsg & " ... " & CStr(Math.Round((lNAF / tskSel.Count * 100), 0)) & "% Complete")
                        System.Windows.Forms.Application.DoEvents()
                    End If


                    For Each tskTDC In tskC.TaskDependencies


                        ' Scanning of this task's dependencies stops at the first one whose From
                        ' is the task itself, so only incoming links listed before it are counted.
                        If tskTDC.From.ID = tskC.ID Then
                            Exit For
                        End If

                        If tskTDC.Type = PjTaskLinkType.pjFinishToStart Then
                            If bUseExempt Then
                                If bUseExempt Then
                                    ' A finish-to-start link on an exempt task adds to neither
                                    ' dFSSum nor dRelSum.
                                    If InStr(tskC.GetField(objProject.FieldNameToFieldConstant(ExemptFLD)), sExemptCode) <> 0 Then

                                        Continue For

                                    End If
                                End If
                            End If
                            dFSSum += 1
                        Else
                            'stop bad task set
                            If bGoodTask Then
                                ' bGoodTask limits this branch to the first non-FS link of each
                                ' task, so a task is tagged or counted as exempt only once,
                                ' however many such links it has; Exempt therefore counts tasks,
                                ' not links.
                                If bUseExempt Then
                                    If InStr(tskC.GetField(objProject.FieldNameToFieldConstant(ExemptFLD)), sExemptCode) <> 0 Then
                                        check_DCMA_FSRels.Exempt += 1
                                        ' Exempt tasks jump past the tagging but still clear
                                        ' bGoodTask.
                                        GoTo LabelCont
                                    End If

                                End If

                                Call InsertCurrentTag(sKey, Nothing, tskC)

LabelCont:
                                bGoodTask = False
                            End If

                        End If
                        If bUseExempt Then
                            ' The non-FS links of exempt tasks are also left out of dRelSum, which
                            ' keeps those tasks out of both numerator and denominator.
                            If InStr(tskC.GetField(objProject.FieldNameToFieldConstant(ExemptFLD)), sExemptCode) <> 0 Then

                                Continue For

                            End If
                        End If
                        dRelSum += 1
                    Next
                Next
            End If


            ' Count is all counted links minus the FS links, which equals the non-FS links on
            ' non-exempt tasks.
            check_DCMA_FSRels.Count = dRelSum - dFSSum
            check_DCMA_FSRels.Denom = dRelSum
            ' With no links there is no non-FS link, so the share is taken as 100 instead of dividing by zero.
            check_DCMA_FSRels.Percentage = If(dRelSum <> 0, dFSSum / dRelSum * 100, 100)

            check_DCMA_FSRels.Goal = " >= " & CStr(targ_nofs)

            check_DCMA_FSRels.Score = (check_DCMA_FSRels.Percentage >= targ_nofs)


        Catch ex As Exception
            If Not ex.Data.Contains("Procedure") Then
                ex.Data.Add("Procedure", "check_DCMA_FSRels")
                ex.Data.Add("ERL", Err().Erl.ToString)

            End If
            Throw ex

        End Try

    End Function
End Class
