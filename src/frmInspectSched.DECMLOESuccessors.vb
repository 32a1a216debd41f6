Imports MSProject = Microsoft.Office.Interop.MSProject
Imports System.Runtime.InteropServices

Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form

#Region "Checks"

    ''' <summary>
    ''' Scores unfinished LOE tasks that drive at least one non-LOE successor. Offenders are tagged
    ''' with sKey, and Percentage is offenders over all unfinished non-exempt LOE tasks. For
    ''' example, 3 offenders out of 12 gives 25.
    ''' </summary>
    Function check_DECM_LOESucc(sKey As String, Optional sExemptCode As String = "") As DCMACheck
        Dim iErl As Integer = 10

        Dim result As DCMACheck = Nothing
        Dim dDenom As Double = 0.0
        iErl = 20
        Dim dCount As Double = 0.0
        iErl = 30
        Dim oLOETasks As MSProject.Tasks = Nothing 'list of filtered tasks
        iErl = 40
        Dim suctasks As MSProject.Tasks = Nothing 'successor tasks
        iErl = 50
        Dim oTask As MSProject.Task = Nothing 'a filtered task
        iErl = 60
        Dim oSuc As MSProject.Task = Nothing 'successor task
        iErl = 70
        Dim dExempt As Double = 0.0
        iErl = 80
        Dim lGoal As Long = 0
        iErl = 90
        Dim fldVal As String = ""
        iErl = 100
        Try
            iErl = 110
            result.Exempt = 0

            iErl = 120
            'Identify all of the LOE tasks
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:=EVTFLD, Test:="equals", Value:="LOE", ShowSummaryTasks:=False)

            iErl = 130
            'Restrict the filter to LOE tasks that are not finished yet
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Actual Finish", Test:="equals", Value:="NA", Operation:="And", ShowSummaryTasks:=False)

            iErl = 140
            If bUseExempt = True Then
                iErl = 150
                ' Tasks whose exemption field contains the code drop out of both the denominator
                ' and the violation count.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=ExemptFLD, Test:="does not contain", Value:=sExemptCode, Operation:="And", ShowSummaryTasks:=False)
                iErl = 160
            Else
                iErl = 170
                ' When exemptions are not in use, this branch marks the result as exempt.
                result.Exempt = True
                iErl = 180
            End If

            iErl = 190
            SafeFilter(FILTERNAME)

            iErl = 200
            ' Selecting the sheet selects every row the filter left visible, so
            ' ActiveSelection.Tasks holds exactly the filtered tasks.
            objProject.SelectSheet()

            iErl = 210
            oLOETasks = objProject.ActiveSelection.Tasks
            iErl = 220
            If Not oLOETasks Is Nothing Then
                iErl = 230
                ' The count is taken before the Successors criterion is added. The denominator
                ' therefore includes LOE tasks with no successors, while dCount counts only those
                ' that have one.
                dDenom = oLOETasks.Count
                iErl = 240
            Else
                iErl = 250
                ' When no task passes the filter, the denominator falls back to 1 so the division
                ' below stays finite.
                dDenom = 1.0
                iErl = 260
            End If

            iErl = 270
            'Create a filter to see if any of the LOE tasks have a successor
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Successors", Test:="does not equal", Value:="", Operation:="And", ShowSummaryTasks:=False)

            iErl = 280
            SafeFilter(FILTERNAME)

            iErl = 290
            objProject.SelectSheet()

            iErl = 300
            oLOETasks = objProject.ActiveSelection.Tasks

            iErl = 310
            If Not oLOETasks Is Nothing Then
                iErl = 320
                'loop over tasks and see if any of their successors are not LOE tasks
                For Each oTask In oLOETasks
                    iErl = 330

                    suctasks = oTask.SuccessorTasks

                    iErl = 340
                    If Not suctasks Is Nothing Then
                        iErl = 350
                        For Each oSuc In suctasks
                            iErl = 360
                            'Add this to the number of non-valid tasks that pass the filter
                            fldVal = oSuc.GetField(objProject.FieldNameToFieldConstant(EVTFLD))
                            iErl = 370
                            ' Successors that are themselves LOE never count as violations.
                            If fldVal <> "LOE" Then
                                iErl = 380
                                dCount += 1.0
                                iErl = 390
                                InsertCurrentTag(sKey, , oTask)
                                iErl = 400
                                ' Stop at the first non-LOE successor so each task is counted and
                                ' tagged once, however many such successors it has.
                                Exit For
                            End If
                            iErl = 420
                        Next
                        iErl = 430
                    End If
                    iErl = 440
                Next
                iErl = 450
            End If

            'Add up the exempt tasks if there is any
            iErl = 460
            If bUseExempt = True Then
                iErl = 470
                ' Create and OverwriteExisting rebuild the filter from scratch, dropping the "does
                ' not contain" criterion used above.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:=EVTFLD, Test:="equals", Value:="LOE", ShowSummaryTasks:=False)
                iErl = 480
                ' This pass selects only exempt LOE tasks. It tallies their offences in dExempt,
                ' which becomes the Exempt count, and does not tag them.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=ExemptFLD, Test:="contains", Value:=sExemptCode, Operation:="And", ShowSummaryTasks:=False)

                iErl = 490
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Successors", Test:="does not equal", Value:="", Operation:="And", ShowSummaryTasks:=False)

                iErl = 500
                SafeFilter(FILTERNAME)

                iErl = 510
                objProject.SelectSheet()

                iErl = 520
                oLOETasks = objProject.ActiveSelection.Tasks

                iErl = 530
                If Not oLOETasks Is Nothing Then
                    iErl = 540
                    'loop over tasks and see if any of their successors are not LOE tasks
                    For Each oTask In oLOETasks
                        iErl = 550

                        suctasks = oTask.SuccessorTasks

                        iErl = 560
                        If Not suctasks Is Nothing Then
                            iErl = 570
                            For Each oSuc In suctasks
                                iErl = 580
                                'Add this to the number of exempt tasks that pass the filter
                                fldVal = oSuc.GetField(objProject.FieldNameToFieldConstant(EVTFLD))
                                iErl = 590
                                If fldVal <> "LOE" Then
                                    iErl = 600
                                    dExempt += 1
                                    iErl = 610
                                    Exit For
                                End If
                                iErl = 630
                            Next
                            iErl = 640
                        End If
                        iErl = 650
                    Next
                    iErl = 660
                End If
                result.Exempt = dExempt
                iErl = 670
            End If



            iErl = 680

            result.Count = dCount
            iErl = 690
            result.Denom = dDenom
            iErl = 700
            ' lGoal is never reassigned, so Goal always reads "  = 0" and Score is True only
            ' when no offender was found.
            result.Percentage = ((dCount) / (dDenom)) * 100.0
            iErl = 710
            result.Goal = "  = " & lGoal
            iErl = 720
            result.Score = result.Percentage = lGoal
            iErl = 730

        Catch ex As Exception
            Dim iFailErl As Integer = iErl
            iErl = 740
            ' The procedure name is recorded only once, so the innermost procedure survives while
            ' the exception is rethrown through callers.
            If Not ex.Data.Contains("Procedure") Then
                iErl = 750
                ex.Data.Add("Procedure", "check_DECM_LOESucc")
                iErl = 760
                ex.Data.Add("ERL", iFailErl.ToString())
                iErl = 770
            End If
            iErl = 780
            Throw ex
        End Try
        Return result
    End Function

#End Region


End Class
