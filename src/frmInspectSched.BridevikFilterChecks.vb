' Counts the tasks in the active Microsoft Project schedule that fail a series of scheduling
' checks, and records which tasks they are. Every check follows the same path. It rebuilds the
' shared filter FILTERNAME with FilterEdit and applies it through SafeFilter. It then selects the
' whole sheet so that ActiveSelection.Tasks holds only the matching rows, returns their count and
' hands them to InsertCurrentTag under sKey. Finally it reapplies "All Tasks". All checks
' overwrite the same filter name and change the filter on the active view, so they must run one
' after another and not interleave. Any error is tagged with the procedure name and its Erl line
' label before being rethrown to the caller.
Imports Microsoft.Office.Core
Imports office = Microsoft.Office.Core
Imports MSProject = Microsoft.Office.Interop.MSProject
Imports Microsoft.Office.Interop.Excel

Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form


#Region "BRIDEVIK Scheduling"


    ''' <summary>
    ''' Flags tasks that should already have started or finished by the status date but have no
    ''' actual start or finish recorded. The filter is two groups joined by Or. The first is Start
    ''' &lt;= status date And not summary And Actual Start = NA. The second is Finish &lt;= status
    ''' date And not summary And Actual Finish = NA. Example: with a status date of 15 March, a task
    ''' planned to start on 10 March with no actual start matches the first group and is counted.
    ''' Returns 0 when no task collection comes back.
    ''' </summary>
    Public Function check_BRIDEVIK_NeedStat(ByVal sKey As String, Optional sExemptCode As String = "") As Long
        ' Taken from the project's StatusDate rather than today's date, so every date criterion in
        ' both groups compares against the same reporting cut-off.
        Dim dDataDate As Date ' Stores project data date
        ' Captured before the format is changed so it can be put back once the count and the
        ' tagging are done.
        Dim iSavedDateFormat As Integer ' Stores current date format
        ' Stays Nothing when the selection has no tasks. In that case the function skips the count
        ' and the tagging and returns the Long default of 0.
        Dim tskColl As MSProject.Tasks ' collection of tasks that match filter criteria

10:
20:
30:
40:
        ' The numeric labels exist so that Err.Erl can report the last label reached. If a called
        ' routine has already tagged the exception with "Procedure", its tags are kept, so the
        ' report names the place where the error started rather than this function.
        Try
50:         dDataDate = objProject.ActiveProject.StatusDate

            ' Save date format for current user
60:         iSavedDateFormat = objProject.DefaultDateFormat

            ' Change date format for current user
70:         objProject.OptionsViewEx(DateFormat:=0)

            'create filter
80:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
            , Create:=True _
            , OverwriteExisting:=True _
            , FieldName:="Start" _
            , Test:="is less than or equal to" _
            , Value:=dDataDate _
            , ShowInMenu:=False _
            , ShowSummaryTasks:=False)

90:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
                , FieldName:="Summary" _
                , NewFieldName:="" _
                , Test:="equals" _
                , Value:="No" _
                , Operation:="And" _
                , ShowSummaryTasks:=False)

100:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
               , FieldName:="Actual Start" _
               , NewFieldName:="" _
               , Test:="equals" _
               , Value:="NA" _
               , Operation:="And" _
               , ShowSummaryTasks:=False)
110:        If bProj10Pro Then
                ' Only when bProj10Pro is set does this add an Active = Yes row, joined with And,
                ' so inactive tasks drop out of the start group. The same row is repeated for the
                ' finish group, because the Or group that follows does not inherit conditions from
                ' this one.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
                , FieldName:="Active" _
                , NewFieldName:="" _
                , Test:="equals" _
                , Value:="Yes" _
                , Operation:="And" _
                , ShowSummaryTasks:=False)
            End If
            ' Finish check
120:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
            , Parenthesis:=True _
            , FieldName:="Finish" _
            , NewFieldName:="" _
            , Test:="is less than or equal to" _
            , Value:=dDataDate _
            , Operation:="Or" _
            , ShowSummaryTasks:=False)

            ' Summary check
130:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
                , FieldName:="Summary" _
                , NewFieldName:="" _
                , Test:="equals" _
                , Value:="No" _
                , Operation:="And" _
                , ShowSummaryTasks:=False)
140:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
               , FieldName:="Actual Finish" _
               , NewFieldName:="" _
               , Test:="equals" _
               , Value:="NA" _
               , Operation:="And" _
               , ShowSummaryTasks:=False)
150:        If bProj10Pro Then
                ' Repeats the Active row inside the parenthesised finish group. Without it, an
                ' inactive task past its planned finish would still match through the Or branch,
                ' even though the start group excludes it.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
                     , FieldName:="Active" _
                     , NewFieldName:="" _
                     , Test:="equals" _
                     , Value:="Yes" _
                     , Operation:="And" _
                     , ShowSummaryTasks:=False)
            End If


            'apply filter
160:        SafeFilter(FILTERNAME)

            'Select filtered list
170:        objProject.SelectSheet()
180:        tskColl = objProject.ActiveSelection.Tasks
190:        If Not (tskColl Is Nothing) Then

200:            check_BRIDEVIK_NeedStat = tskColl.Count

210:            InsertCurrentTag(sKey, tskColl, Nothing)
220:
            End If

            ' Restore user's date format
230:        objProject.OptionsViewEx(DateFormat:=iSavedDateFormat)

            '-----------------------------------------------------------------------------------------------
            'filter criteria is based on data date
            'Clean up: reset filter to All Tasks
240:        SafeFilter("All Tasks")


250:
        Catch ex As Exception
            'Update this each time this sub-procedure is modified
            With ex
260:            If Not .Data.Contains("Procedure") Then
270:                .Data.Add("Procedure", "check_BRIDEVIK_NeedStat")
280:                .Data.Add("ERL", Err.Erl.ToString)
290:
                End If


300:            Throw ex
            End With
        End Try
    End Function
    ''' <summary>
    ''' Flags tasks whose recorded actual start or actual finish falls after the status date, that
    ''' is, progress reported in the future. The first group is Actual Start &gt; status date And
    ''' Actual Start &lt;&gt; NA And not summary. The parenthesised second group, joined by Or,
    ''' tests the same conditions on Actual Finish. Example: with a status date of 15 March, a task
    ''' with an actual finish of 20 March matches the second group and is counted, even if its
    ''' actual start of 12 March is valid.
    ''' </summary>
    Public Function check_BRIDEVIK_InvalidStat(ByVal sKey As String, Optional sExemptCode As String = "") As Long
        ' Every comparison in both groups is against this status date, so a project whose status
        ' date moves will give a different count on a rerun.
        Dim dDataDate As Date ' Stores project data date
        ' Saved so the user's display format can be restored after the filter rows holding the
        ' status date have been written and applied.
        Dim iSavedDateFormat As Integer ' Stores current date format
        ' Nothing here means no count and no tagging, so the function returns 0.
        Dim tskColl As MSProject.Tasks ' collection of tasks that match filter criteria

10:
20:
30:
40:
        ' Errors raised anywhere below are tagged once with this procedure's name and the Erl
        ' label, unless a deeper routine already tagged them, and are then rethrown.
        Try
50:         dDataDate = objProject.ActiveProject.StatusDate

            ' Save date format for current user
60:         iSavedDateFormat = objProject.DefaultDateFormat

            ' Change date format for current user
70:         objProject.OptionsViewEx(DateFormat:=0)

            'create filter
80:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
            , Create:=True _
            , OverwriteExisting:=True _
            , FieldName:="Actual Start" _
            , Test:="is greater than" _
            , Value:=dDataDate _
            , ShowInMenu:=False _
            , ShowSummaryTasks:=False)

90:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
                , FieldName:="Actual Start" _
                , NewFieldName:="" _
                , Test:="does not equal" _
                , Value:="NA" _
                , Operation:="And" _
                , ShowSummaryTasks:=False)

100:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
                , FieldName:="Summary" _
                , NewFieldName:="" _
                , Test:="equals" _
                , Value:="No" _
                , Operation:="And" _
                , ShowSummaryTasks:=False)
110:        If bProj10Pro Then
                ' Only when bProj10Pro is set does this Active = Yes row join the actual-start
                ' group with And. Inactive tasks with a late actual start are therefore not
                ' counted on that path.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
                , FieldName:="Active" _
                , NewFieldName:="" _
                , Test:="equals" _
                , Value:="Yes" _
                , Operation:="And" _
                , ShowSummaryTasks:=False)
            End If
            ' Finish check
120:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
            , Parenthesis:=True _
            , FieldName:="Actual Finish" _
            , NewFieldName:="" _
            , Test:="is greater than" _
            , Value:=dDataDate _
            , Operation:="Or" _
            , ShowSummaryTasks:=False)

130:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
                , FieldName:="Actual Finish" _
                , NewFieldName:="" _
                , Test:="does not equal" _
                , Value:="NA" _
                , Operation:="And" _
                , ShowSummaryTasks:=False)
140:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
               , FieldName:="Summary" _
               , NewFieldName:="" _
               , Test:="equals" _
               , Value:="No" _
               , Operation:="And" _
               , ShowSummaryTasks:=False)
150:        If bProj10Pro Then
                ' Applies the same Active restriction inside the actual-finish group. Each group
                ' of the Or needs its own copy, or inactive tasks would pass through that branch.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
                     , FieldName:="Active" _
                     , NewFieldName:="" _
                     , Test:="equals" _
                     , Value:="Yes" _
                     , Operation:="And" _
                     , ShowSummaryTasks:=False)
            End If


            'apply filter
160:        SafeFilter(FILTERNAME)

            'Select filtered list
170:        objProject.SelectSheet()
180:        tskColl = objProject.ActiveSelection.Tasks
190:        If Not (tskColl Is Nothing) Then

200:            check_BRIDEVIK_InvalidStat = tskColl.Count

210:            InsertCurrentTag(sKey, tskColl, Nothing)
220:
            End If

            ' Restore user's date format
230:        objProject.OptionsViewEx(DateFormat:=iSavedDateFormat)

            '-----------------------------------------------------------------------------------------------
            'filter criteria is based on data date
            'Clean up: reset filter to All Tasks
240:        SafeFilter("All Tasks")


250:
        Catch ex As Exception
            'Update this each time this sub-procedure is modified
            With ex
260:            If Not .Data.Contains("Procedure") Then
270:                .Data.Add("Procedure", "check_BRIDEVIK_InvalidStat")
280:                .Data.Add("ERL", Err.Erl.ToString)
290:
                End If


300:            Throw ex
            End With
        End Try
    End Function

    ''' <summary>
    ''' Counts non-summary tasks that are 100% complete yet still carry a constraint date. The
    ''' criteria are % Complete = 100 And Constraint Date &lt;&gt; NA And Summary &lt;&gt; Yes, plus
    ''' Active = Yes when bProj10Pro is set. No status date is involved, so the user's date format
    ''' is left untouched. Example: a finished task with a constraint date set is counted, while a
    ''' finished task whose constraint date shows NA is not.
    ''' </summary>
    Public Function check_BRIDEVIK_ConstraintCompl(ByVal sKey As String, Optional sExemptCode As String = "") As Long

        ' Remains Nothing when the selection returns no task collection. The Long return then
        ' keeps its default of 0.
        Dim tskColl As MSProject.Tasks ' collection of tasks that match filter criteria

10:
20:
        ' The numbered labels feed Err.Erl in the handler. The "Procedure" and "ERL" keys are
        ' added only if no earlier handler set them, then the exception is rethrown.
        Try

            'create filter
30:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
            , Create:=True _
            , OverwriteExisting:=True _
            , FieldName:="% Complete" _
            , Test:="equals" _
            , Value:="100" _
            , ShowInMenu:=False _
            , ShowSummaryTasks:=False)

40:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
            , FieldName:="Constraint Date" _
            , NewFieldName:="" _
            , Test:="does not equal" _
            , Value:="NA" _
            , Operation:="And" _
            , ShowSummaryTasks:=False)

50:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
            , FieldName:="Summary" _
            , NewFieldName:="" _
            , Test:="does not equal" _
            , Value:="Yes" _
            , Operation:="And" _
            , ShowSummaryTasks:=False)
60:         If bProj10Pro Then
                ' Only when bProj10Pro is set does this row, joined with And, keep inactive tasks
                ' out of the constraint-on-completed-task count.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
                , FieldName:="Active" _
                , NewFieldName:="" _
                , Test:="equals" _
                , Value:="Yes" _
                , Operation:="And" _
                , ShowSummaryTasks:=False)
            End If
            'apply filter
70:         SafeFilter(FILTERNAME)

            'Select filtered list
80:         objProject.SelectSheet()
90:         tskColl = objProject.ActiveSelection.Tasks
100:        If Not (tskColl Is Nothing) Then

110:            check_BRIDEVIK_ConstraintCompl = tskColl.Count

120:            InsertCurrentTag(sKey, tskColl, Nothing)
130:
            End If

            '-----------------------------------------------------------------------------------------------
            'Clean up: reset filter to All Tasks
140:        SafeFilter("All Tasks")


150:
        Catch ex As Exception
            'Update this each time this sub-procedure is modified
            With ex
160:            If Not .Data.Contains("Procedure") Then
170:                .Data.Add("Procedure", "check_BRIDEVIK_ConstraintCompl")
180:                .Data.Add("ERL", Err.Erl.ToString)
190:
                End If


200:            Throw ex
            End With
        End Try
    End Function
    ''' <summary>
    ''' Counts summary tasks that carry a constraint date. The criteria are Summary = Yes, then
    ''' Active = Yes when bProj10Pro is set, then Constraint Date &lt;&gt; NA, all joined with And.
    ''' The rows are joined only by And, so placing the Active row before the constraint row does
    ''' not change which tasks match.
    ''' </summary>
    Public Function check_BRIDEVIK_ConstraintSumm(ByVal sKey As String, Optional sExemptCode As String = "") As Long

        ' When this is Nothing after selection, the count and the InsertCurrentTag call are both
        ' skipped and 0 is returned.
        Dim tskColl As MSProject.Tasks ' collection of tasks that match filter criteria

10:
20:
        ' Failures are tagged with this procedure's name and the Erl line label only when no
        ' "Procedure" key is already present, preserving the innermost origin, and are then
        ' rethrown.
        Try

            'create filter for constraint on summary tasks
30:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
            , Create:=True _
            , OverwriteExisting:=True _
            , FieldName:="Summary" _
            , Test:="equals" _
            , Value:="Yes" _
            , ShowInMenu:=False _
            , ShowSummaryTasks:=False)
40:         If bProj10Pro Then
                ' Only when bProj10Pro is set is this Active test added, so inactive summary tasks
                ' with constraints are left out.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
                , FieldName:="Active" _
                , NewFieldName:="" _
                , Test:="equals" _
                , Value:="Yes" _
                , Operation:="And" _
                , ShowSummaryTasks:=False)
            End If
50:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
            , FieldName:="Constraint Date" _
            , NewFieldName:="" _
            , Test:="does not equal" _
            , Value:="NA" _
            , Operation:="And" _
            , ShowSummaryTasks:=False)


            '-----------------------------------------------------------------------------------------------
            'apply filter
60:         SafeFilter(FILTERNAME)

            'Select filtered list
70:         objProject.SelectSheet()
80:         tskColl = objProject.ActiveSelection.tasks
90:         If Not (tskColl Is Nothing) Then

100:            check_BRIDEVIK_ConstraintSumm = tskColl.Count

110:            InsertCurrentTag(sKey, tskColl, Nothing)
120:
            End If

            'Clean up: reset filter to All Tasks
130:        SafeFilter("All Tasks")


140:
        Catch ex As Exception
            'Update this each time this sub-procedure is modified
            With ex
150:            If Not .Data.Contains("Procedure") Then
160:                .Data.Add("Procedure", "check_BRIDEVIK_ConstraintSumm")
170:                .Data.Add("ERL", Err.Erl.ToString)
180:
                End If


190:            Throw ex
            End With
        End Try
    End Function

    ''' <summary>
    ''' Counts tasks marked Effort Driven, restricted to active tasks when bProj10Pro is set. It has
    ''' a single criterion and no date handling. The matched tasks are tagged under sKey and the
    ''' view is reset to All Tasks afterwards.
    ''' </summary>
    Public Function check_BRIDEVIK_EffortDriven(ByVal sKey As String, Optional sExemptCode As String = "") As Long

        ' Left as Nothing when the selection yields no collection, in which case 0 is returned and
        ' nothing is tagged.
        Dim tskColl As MSProject.Tasks ' collection of tasks that match filter criteria

10:
20:
        ' Errors are tagged with the procedure name and Erl label unless a deeper call already
        ' tagged them, and are then rethrown to the caller.
        Try

            'create filter  effort driven tasks
30:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
            , Create:=True _
            , OverwriteExisting:=True _
            , FieldName:="Effort Driven" _
            , Test:="equals" _
            , Value:="Yes" _
            , ShowInMenu:=False _
            , ShowSummaryTasks:=False)
40:         If bProj10Pro Then
                ' When bProj10Pro is set, this And row limits the effort-driven count to active
                ' tasks.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
                , FieldName:="Active" _
                , NewFieldName:="" _
                , Test:="equals" _
                , Value:="Yes" _
                , Operation:="And" _
                , ShowSummaryTasks:=False)
            End If


            '-----------------------------------------------------------------------------------------------
            'apply filter
50:         SafeFilter(FILTERNAME)

            'Select filtered list
60:         objProject.SelectSheet()
70:         tskColl = objProject.ActiveSelection.tasks
80:         If Not (tskColl Is Nothing) Then

90:             check_BRIDEVIK_EffortDriven = tskColl.Count

100:            InsertCurrentTag(sKey, tskColl, Nothing)
110:
            End If

            'Clean up: reset filter to All Tasks
120:        SafeFilter("All Tasks")


130:
        Catch ex As Exception
            'Update this each time this sub-procedure is modified
            With ex
140:            If Not .Data.Contains("Procedure") Then
150:                .Data.Add("Procedure", "check_BRIDEVIK_EffortDriven")
160:                .Data.Add("ERL", Err.Erl.ToString)
170:
                End If


180:            Throw ex
            End With
        End Try
    End Function

    ''' <summary>
    ''' Counts tasks by a single test on the Resource Names field, restricted to active tasks when
    ''' bProj10Pro is set. Like the other single-criterion checks, it creates the filter with
    ''' OverwriteExisting so no rows from an earlier check remain.
    ''' </summary>
    Public Function check_BRIDEVIK_RscAssigned(ByVal sKey As String, Optional sExemptCode As String = "") As Long

        ' Nothing after selection leaves the result at 0 and skips InsertCurrentTag.
        Dim tskColl As MSProject.Tasks ' collection of tasks that match filter criteria

10:
20:
        ' The handler records this procedure's name and Err.Erl once and rethrows. An exception
        ' already tagged by a called routine keeps its original keys.
        Try

            'create filter  tasks with resources assigned
30:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
            , Create:=True _
            , OverwriteExisting:=True _
            , FieldName:="Resource Names" _
            , Test:="does not equal" _
            , Value:="" _
            , ShowInMenu:=False _
            , ShowSummaryTasks:=False)
40:         If bProj10Pro Then
                ' Only when bProj10Pro is set does this And row exclude inactive tasks from the
                ' Resource Names count.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
                , FieldName:="Active" _
                , NewFieldName:="" _
                , Test:="equals" _
                , Value:="Yes" _
                , Operation:="And" _
                , ShowSummaryTasks:=False)
            End If


            '-----------------------------------------------------------------------------------------------
            'apply filter
50:         SafeFilter(FILTERNAME)

            'Select filtered list
60:         objProject.SelectSheet()
70:         tskColl = objProject.ActiveSelection.Tasks
80:         If Not (tskColl Is Nothing) Then

90:             check_BRIDEVIK_RscAssigned = tskColl.Count

100:            InsertCurrentTag(sKey, tskColl, Nothing)
110:
            End If

            'Clean up: reset filter to All Tasks
120:        SafeFilter("All Tasks")


130:
        Catch ex As Exception
            'Update this each time this sub-procedure is modified
            With ex
140:            If Not .Data.Contains("Procedure") Then
150:                .Data.Add("Procedure", "check_BRIDEVIK_RscAssigned")
160:                .Data.Add("ERL", Err.Erl.ToString)
170:
                End If


180:            Throw ex
            End With
        End Try
    End Function

    ''' <summary>
    ''' Counts tasks whose Total Slack text contains a "?" character, using a contains test rather
    ''' than a numeric comparison. The Active = Yes row is added when bProj10Pro is set. The matches
    ''' are tagged under sKey and the filter is reset to All Tasks.
    ''' </summary>
    Public Function check_BRIDEVIK_QDurs(ByVal sKey As String, Optional sExemptCode As String = "") As Long

        ' If the selection returns Nothing, no count or tagging happens and the function returns
        ' 0.
        Dim tskColl As MSProject.Tasks ' collection of tasks that match filter criteria

10:
20:
        ' Exceptions get this procedure's name and the Erl label added when not already tagged,
        ' and are then rethrown unchanged to the caller.
        Try

            'create filter  tasks with questionable total slack
30:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
            , Create:=True _
            , OverwriteExisting:=True _
            , FieldName:="Total Slack" _
            , Test:="contains" _
            , Value:="?" _
            , ShowInMenu:=False _
            , ShowSummaryTasks:=False)
40:         If bProj10Pro Then
                ' When bProj10Pro is set, this row is joined with And so that only active tasks
                ' with "?" in Total Slack are counted.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True _
                , FieldName:="Active" _
                , NewFieldName:="" _
                , Test:="equals" _
                , Value:="Yes" _
                , Operation:="And" _
                , ShowSummaryTasks:=False)
            End If


            '-----------------------------------------------------------------------------------------------
            'apply filter
50:         SafeFilter(FILTERNAME)

            'Select filtered list
60:         objProject.SelectSheet()
70:         tskColl = objProject.ActiveSelection.Tasks
80:         If Not (tskColl Is Nothing) Then

90:             check_BRIDEVIK_QDurs = tskColl.Count

100:            InsertCurrentTag(sKey, tskColl, Nothing)
110:
            End If

            'Clean up: reset filter to All Tasks
120:        SafeFilter("All Tasks")


130:
        Catch ex As Exception
            'Update this each time this sub-procedure is modified
            With ex
140:            If Not .Data.Contains("Procedure") Then
150:                .Data.Add("Procedure", "check_BRIDEVIK_QDurs")
160:                .Data.Add("ERL", Err.Erl.ToString)
170:
                End If


180:            Throw ex
            End With
        End Try
    End Function

#End Region 'BRIDEVIK Scheduling




End Class
