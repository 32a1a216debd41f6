#Region "Imports"

Imports System.Drawing
Imports System.Windows.Forms
Imports System.Linq
Imports MSP = Microsoft.Office.Interop.MSProject
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization
Imports OpDecLib

#End Region

Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Constant filter name string"

#End Region

#Region "Filter fields and booleans"

#End Region

    ''' <summary>
    ''' Returns a DCMACheck for the SF-link share. Count holds the unfinished, non-summary tasks
    ''' whose Predecessors text contains "SF", less any exempt ones. Exempt is -1 when exemptions
    ''' are off, and otherwise holds the number of exempt matches. Score is True only when
    ''' Percentage &lt;= 0, so a single counted task fails the check. For example, 1 task against a
    ''' denominator of 200 gives 0.5 and fails.
    ''' </summary>
    Public Function check_DECM_SFRels(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
        ' =====================================================================================
        ' This function gets the tasks that have an SF dependency
        ' =====================================================================================

10:     Dim objTasks As MSP.Tasks = Nothing
20:     Dim lTotal As Double = Nothing
30:     Dim lTarget As Long = 0
40:     Const lScr As Long = 10

        ' Each FilterEdit with Create and OverwriteExisting rebuilds the named filter from an
        ' empty list of rows, and each later call appends a row. The exempt pass must therefore
        ' start again with a fresh Create call. Keeping the first pass's "does Not contain" row
        ' would make it select nothing. Because one pass uses "does Not contain" and the other
        ' uses "contains", no task is counted in both Count and Exempt. The selection is tagged
        ' before the filter is rebuilt, because rebuilding replaces ActiveSelection. If the
        ' selection returns Nothing, Count stays 0 and Score is True. If dDECMDiv is 0, Percentage
        ' becomes NaN (0/0), so Score is False, or it becomes positive infinity, so Score is also
        ' False. In the Catch, the guard on "Procedure" means only the innermost procedure name
        ' and its Erl label are recorded. The guard is needed because Data.Add throws when the key
        ' already exists.
        Try
50:         If bUseExempt Then
                ' -------------------------------------------------------------------------------------
                ' Null the exempt data point to set it up
                ' -------------------------------------------------------------------------------------
60:             check_DECM_SFRels.Exempt = 0
70:         Else
80:             check_DECM_SFRels.Exempt = -1
90:         End If

            ' -------------------------------------------------------------------------------------
            ' Start with all incomplete tasks and their successors
            ' -------------------------------------------------------------------------------------
100:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Actual Finish", Test:="equals", Value:="NA", ShowSummaryTasks:=False)

            ' -------------------------------------------------------------------------------------
            ' We only care about the detail 
            ' -------------------------------------------------------------------------------------
110:        objProject.FilterEdit(Name:=FILTERNAME, TaskFIlter:=True, FieldName:="", NewFieldName:="Summary", Test:="equals", Value:="No", Operation:="And", ShowSummaryTasks:=False)

            ' -------------------------------------------------------------------------------------
            ' Now filter on those tasks having an SF predecessor dependency
            ' -------------------------------------------------------------------------------------
120:        objProject.FilterEdit(Name:=FILTERNAME, TaskFIlter:=True, FieldName:="", NewFieldName:="Predecessors", Test:="contains", Value:="SF", Operation:="And", ShowSummaryTasks:=False)

            ' -------------------------------------------------------------------------------------
            ' If we have Pro 2010 or later then we can look for tasks in the schedule
            ' that are scheduled with respect to the status date
            ' -------------------------------------------------------------------------------------
130:        If bProj10Pro Then
                ' The Active row is appended only when bProj10Pro is set, so inactive tasks are
                ' left out of both the tagged count and the exempt count. Keep this row identical
                ' in the exempt pass at 270 so the two counts draw from the same pool.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFIlter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
            End If

140:        If bUseExempt Then
                ' -------------------------------------------------------------------------------------
                ' Remove all the tasks selected having the exemption code in exemption field
                ' -------------------------------------------------------------------------------------
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=ExemptFLD, Test:="does Not contain", Value:=sExemptCode, Operation:="And", ShowSummaryTasks:=False)
            End If
            ' -------------------------------------------------------------------------------------
            ' Call a function to safely select them
            ' -------------------------------------------------------------------------------------
150:        SafeFilter(FILTERNAME)
160:        objProject.SelectSheet()
170:        objTasks = objProject.ActiveSelection.Tasks

180:        If Not objTasks Is Nothing Then

190:            lTotal = objTasks.Count
                ' -------------------------------------------------------------------------------------
                ' Tag them
                ' -------------------------------------------------------------------------------------

200:            Call InsertCurrentTag(sKey, objTasks)

210:        End If

220:        If bUseExempt Then
                ' -------------------------------------------------------------------------------------
                ' Look for exempt tasks, start with incomplete tasks and their successors
                ' -------------------------------------------------------------------------------------
230:            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Actual Finish", Test:="equals", Value:="NA", ShowSummaryTasks:=False)

                ' -------------------------------------------------------------------------------------
                ' We only care about the detail
                ' -------------------------------------------------------------------------------------
240:            objProject.FilterEdit(Name:=FILTERNAME, TaskFIlter:=True, FieldName:="", NewFieldName:="Summary", Test:="equals", Value:="No", Operation:="And", ShowSummaryTasks:=False)

                ' -------------------------------------------------------------------------------------
                ' Now filter on those tasks having an SF predecessor dependency
                ' -------------------------------------------------------------------------------------
250:            objProject.FilterEdit(Name:=FILTERNAME, TaskFIlter:=True, FieldName:="", NewFieldName:="Predecessors", Test:="contains", Value:="SF", Operation:="And", ShowSummaryTasks:=False)

                ' -------------------------------------------------------------------------------------
                ' Now we look for all tasks having an exemption code 
                ' -------------------------------------------------------------------------------------
260:            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=ExemptFLD, Test:="contains", Value:=sExemptCode, Operation:="And", ShowSummaryTasks:=False)
                ' -------------------------------------------------------------------------------------
                ' If we have Pro 2010 or later then we can look for tasks in the schedule
                ' that are scheduled with respect to the status date
                ' -------------------------------------------------------------------------------------
270:            If bProj10Pro Then
                    ' This must match the Active row at 130. Otherwise Exempt would include
                    ' inactive tasks that Count can never contain.
                    objProject.FilterEdit(Name:=FILTERNAME, TaskFIlter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
                End If
280:            SafeFilter(FILTERNAME)
290:            objProject.SelectSheet()
300:            objTasks = objProject.ActiveSelection.Tasks
310:            If Not objTasks Is Nothing Then
320:                check_DECM_SFRels.Exempt = objTasks.Count
330:            End If

340:        End If

            ' -------------------------------------------------------------------------------------
            ' Now set the data point score to True if it meets the threshold
            ' -------------------------------------------------------------------------------------
350:        check_DECM_SFRels.Count = lTotal
360:        check_DECM_SFRels.Denom = dDECMDiv
370:        check_DECM_SFRels.Percentage = lTotal / dDECMDiv * 100
380:        check_DECM_SFRels.Goal = " <= " & lTarget
390:        check_DECM_SFRels.Score = (check_DECM_SFRels.Percentage <= lTarget)


400:    Catch ex As Exception

410:        If Not ex.Data.Contains("Procedure") Then
420:            ex.Data.Add("Procedure", "check_DECM_SFRels")
430:            ex.Data.Add("ERL", Err.Erl.ToString)
440:        End If
450:        Throw ex

        End Try

    End Function
    ''' <summary>
    ''' Returns a DCMACheck for the SS/FF-link share, passing at 15 percent or less. For example, 25
    ''' tasks against a denominator of 200 give 12.5, which passes, while 40 give 20, which fails.
    ''' Exempt is -1 when exemptions are off, and otherwise holds the number of exempt matches.
    ''' </summary>
    Public Function check_DECM_SSFFRels(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
        ' =====================================================================================
        ' This function gets the tasks that have an SS or FF dependency
        ' =====================================================================================
10:     Dim objTasks As MSP.Tasks = Nothing
20:     Dim lTotal As Double = Nothing
30:     Dim lTarget As Long = 15
40:     Const lScr As Long = 10

        ' The SS and FF rows are grouped by Parenthesis:=True, so the "Or" applies only within
        ' that group and the group is joined with And to the earlier rows. Without the
        ' parenthesis, the Or would pull in FF tasks that the summary, completion and exemption
        ' rows had already excluded. The exempt pass rebuilds the filter with the same group so
        ' that the two counts stay comparable.
        Try
50:         If bUseExempt Then
                ' -------------------------------------------------------------------------------------
                ' Null the exempt data point to set it up
                ' -------------------------------------------------------------------------------------
60:             check_DECM_SSFFRels.Exempt = 0
70:         Else
80:             check_DECM_SSFFRels.Exempt = -1
90:         End If
            ' -------------------------------------------------------------------------------------
            ' Start with all incomplete tasks and their successors
            ' -------------------------------------------------------------------------------------
100:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Actual Finish", Test:="equals", Value:="NA", ShowSummaryTasks:=False)

            ' -------------------------------------------------------------------------------------
            ' We only care about the detail 
            ' -------------------------------------------------------------------------------------
110:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Summary", Test:="equals", Value:="No", Operation:="And", ShowSummaryTasks:=False)

            ' -------------------------------------------------------------------------------------
            ' If we have Pro 2010 or later then we can look for tasks in the schedule
            ' that are scheduled with respect to the status date
            ' -------------------------------------------------------------------------------------
120:        If bProj10Pro Then
                ' This Active row is added before the exemption and SS/FF rows. Since all of them
                ' are joined with And, the order does not change which tasks remain.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
            End If
130:        If bUseExempt Then
                ' -------------------------------------------------------------------------------------
                ' Remove all the tasks selected having the exemption code in exemption field
                ' -------------------------------------------------------------------------------------
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=ExemptFLD, Test:="does Not contain", Value:=sExemptCode, Operation:="And", ShowSummaryTasks:=False)
            End If
            ' -------------------------------------------------------------------------------------
            ' Now filter on those tasks having an SS predecessor dependency
            ' Or an FF predecessor dependency
            ' -------------------------------------------------------------------------------------
140:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Parenthesis:=True, FieldName:="", NewFieldName:="Predecessors", Test:="contains", Value:="SS", Operation:="And", ShowSummaryTasks:=False)
150:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Predecessors", Test:="contains", Value:="FF", Operation:="Or", ShowSummaryTasks:=False)

            ' -------------------------------------------------------------------------------------
            ' Call a function to safely select them
            ' -------------------------------------------------------------------------------------
160:        SafeFilter(FILTERNAME)
170:        objProject.SelectSheet()
180:        objTasks = objProject.ActiveSelection.Tasks

190:        If Not objTasks Is Nothing Then

200:            lTotal = objTasks.Count
                ' -------------------------------------------------------------------------------------
                ' Write the tag to those tasks
                ' -------------------------------------------------------------------------------------

210:            Call InsertCurrentTag(sKey, objTasks)

220:        End If
230:        If bUseExempt Then
                ' -------------------------------------------------------------------------------------
                ' Look for exempt tasks, start with incomplete tasks and their successors
                ' -------------------------------------------------------------------------------------
240:            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Actual Finish", Test:="equals", Value:="NA", ShowSummaryTasks:=False)

                ' -------------------------------------------------------------------------------------
                ' We only care about the detail
                ' -------------------------------------------------------------------------------------
250:            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Summary", Test:="equals", Value:="No", Operation:="And", ShowSummaryTasks:=False)

                ' -------------------------------------------------------------------------------------
                ' Now we look for all tasks having an exemption code 
                ' -------------------------------------------------------------------------------------
260:            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=ExemptFLD, Test:="contains", Value:=sExemptCode, Operation:="And", ShowSummaryTasks:=False)
                ' -------------------------------------------------------------------------------------
                ' If we have Pro 2010 or later then we can look for tasks in the schedule
                ' that are scheduled with respect to the status date
                ' -------------------------------------------------------------------------------------
270:            If bProj10Pro Then
                    ' This must match the Active row at 120 so that Exempt and Count are taken
                    ' from the same set of tasks.
                    objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
                End If
                ' -------------------------------------------------------------------------------------
                ' Now filter on those tasks having an SS predecessor dependency
                ' Or an FF predecessor dependency
                ' -------------------------------------------------------------------------------------
280:            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Parenthesis:=True, FieldName:="", NewFieldName:="Predecessors", Test:="contains", Value:="SS", Operation:="And", ShowSummaryTasks:=False)
290:            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Predecessors", Test:="contains", Value:="FF", Operation:="Or", ShowSummaryTasks:=False)
                ' -------------------------------------------------------------------------------------
                ' Call a function to safely select them
                ' -------------------------------------------------------------------------------------
300:            SafeFilter(FILTERNAME)
310:            objProject.SelectSheet()
320:            objTasks = objProject.ActiveSelection.Tasks
330:            If Not objTasks Is Nothing Then
340:                check_DECM_SSFFRels.Exempt = objTasks.Count
350:            End If

360:        End If

            ' -------------------------------------------------------------------------------------
            ' Now set the data point score to True if it meets the threshold
            ' -------------------------------------------------------------------------------------
370:        check_DECM_SSFFRels.Count = lTotal
            ' -------------------------------------------------------------------------------------
            ' Store the value of the denominator
            ' -------------------------------------------------------------------------------------
380:        check_DECM_SSFFRels.Denom = dDECMDiv
390:        check_DECM_SSFFRels.Percentage = lTotal / dDECMDiv * 100
400:        check_DECM_SSFFRels.Goal = " <= " & lTarget
410:        check_DECM_SSFFRels.Score = (check_DECM_SSFFRels.Percentage <= lTarget)


420:    Catch ex As Exception

430:        If Not ex.Data.Contains("Procedure") Then
440:            ex.Data.Add("Procedure", "check_DECM_SSFFRels")
450:            ex.Data.Add("ERL", Err.Erl.ToString)
460:        End If
470:        Throw ex

        End Try

    End Function


End Class
