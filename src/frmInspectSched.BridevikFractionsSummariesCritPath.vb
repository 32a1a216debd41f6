Imports System
Imports System.Drawing
Imports System.Linq
Imports System.Runtime.InteropServices.Marshal
Imports MSP = Microsoft.Office.Interop.MSProject
Imports MSO = Microsoft.Office.Interop.Office
Imports msxls = Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic
Imports VB = Microsoft.VisualBasic
Imports System.IO.Compression
Imports OpdecAct
Imports Newtonsoft.Json
Imports Microsoft.Office.Core

Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form

#Region "Form Level Variables"

#End Region

#Region "Form Level Constant Values"

#End Region

#Region "Form Level Variables To Modify"

#End Region

#Region "Check Schedule Functions - Identify Avoidable Delays - Fraction Durations"

    ''' <summary>
    ''' Identify Avoidable Delays - Fraction Durations
    ''' </summary>
    ''' <param name="sKey">The key used to mark any record meeting the evaluation criteria</param>
    ''' <returns>The total number of records found with avoidable delays.</returns>
    ''' <remarks></remarks>
    Public Function check_BRIDEVIK_FractionDurs _
(ByVal sKey As String, _
Optional ByVal sExemptCode As String = "") As Long

        ' Task durations are in minutes. With 8 hours per day lDayLen is 480, so a 1.5 day task
        ' (720 minutes) gives 720 Mod 480 = 240 and is tagged, while a 2 day task (960) gives 0
        ' and is not. Summary tasks and tasks with an Actual Finish are filtered out first. Status
        ' text is taken before the loop so each progress update is added to the original text
        ' rather than to the last update.
        Const sPROC As String = "check_BRIDEVIK_FractionDurs"

10:     Dim tasks As MSP.Tasks
20:     Dim t As MSP.Task
30:     Dim lDayLen As Long
40:     Dim i As Long
50:     Dim iCount As Long = 0
60:     Dim sStatus As String
70:     sStatus = tsslStatus.Text
80:
        ' Procedure and ERL are added only if absent, so as the exception is rethrown through
        ' callers it keeps the innermost procedure name. Err.Erl reports the last numeric line
        ' label passed before the failure, which is why the statements carry labels.
        Try

            'Build and apply a filter to help with identification of tasks with avoidable delays.
90:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Summary", Test:="equals", Value:="No", ShowInMenu:=False, ShowSummaryTasks:=False)

100:        If bProj10Pro Then

                ' The Active field exists only where bProj10Pro is True, so other editions check
                ' inactive tasks as well.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)

            End If

110:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Actual Finish", Test:="equals", Value:="NA", Operation:="And", ShowSummaryTasks:=False)

120:        SafeFilter(FILTERNAME)

130:        lDayLen = objProject.ActiveProject.HoursPerDay * 60

140:        objProject.SelectSheet()

150:        tasks = objProject.ActiveSelection.Tasks

160:        If Not tasks Is Nothing Then

170:            For Each t In tasks

180:                If Not t Is Nothing Then

190:                    i = i + 1

200:                    If i Mod 50 = 0 Then

210:                        StatusBar(sStatus & " ... " & Math.Round((i / tasks.Count) * 100, 0) & "% Complete")

220:                        System.Windows.Forms.Application.DoEvents()

230:
                        End If

240:                    If t.Duration Mod lDayLen <> 0 Then

250:                        InsertCurrentTag(sKey, Nothing, t)

260:                        iCount = iCount + 1

270:
                        End If

280:
                    End If
                Next

290:
            End If

300:        check_BRIDEVIK_FractionDurs = iCount

310:        SafeFilter("All Tasks")

320:
        Catch ex As Exception

330:        If Not ex.Data.Contains("Procedure") Then

340:            ex.Data.Add("Procedure", sPROC)

350:            ex.Data.Add("ERL", Err.Erl.ToString)

360:
            End If

370:        Throw ex

        End Try

    End Function

#End Region

#Region "Check Schedule Functions - Identify Summary Predecessor links"

    ''' <summary>
    ''' Identify Summary Predecessor links
    ''' </summary>
    ''' <param name="sKey">The key to be injected into the schedule for later export to an Excel file.</param>
    ''' <returns>The number of links with a summary task as a predecessor.</returns>
    ''' <remarks></remarks>
    Public Function check_BRIDEVIK_SummPreds _
(ByVal sKey As String, _
Optional ByVal sExemptCode As String = "") As Long

        ' Parenthesis:=True groups the Predecessors Or Successors test, so the filter means
        ' summary And (has predecessors Or has successors). Each matching summary task counts
        ' once, however many links it has.
        Const sPROC As String = "check_BRIDEVIK_SummPreds"

10:     Dim tasks As MSP.Tasks
20:
        ' When no task matches, the function returns 0 and tags nothing.
        Try

30:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Summary", Test:="equals", Value:="Yes", ShowInMenu:=False, ShowSummaryTasks:=False)

40:         If bProj10Pro Then

                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)

            End If

50:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Parenthesis:=True, FieldName:="", NewFieldName:="Predecessors", Test:="does not equal", Value:="", Operation:="And", ShowSummaryTasks:=False)

60:         objProject.FilterEdit(Name:=FILTERNAME, taskfilter:=True, fieldname:="", newfieldname:="Successors", Test:="does not equal", Value:="", Operation:="Or", ShowSummaryTasks:=False)

70:         SafeFilter(FILTERNAME)

80:         objProject.SelectSheet()

90:         tasks = objProject.ActiveSelection.Tasks

100:        If Not tasks Is Nothing Then

110:            check_BRIDEVIK_SummPreds = tasks.Count

120:            InsertCurrentTag(sKey, tasks, Nothing)

130:
            End If

140:        SafeFilter("All Tasks")

150:
        Catch ex As Exception

160:        If Not ex.Data.Contains("Procedure") Then

170:            ex.Data.Add("Procedure", sPROC)

180:            ex.Data.Add("ERL", Err.Erl.ToString)

190:
            End If

200:        Throw ex

        End Try

    End Function

#End Region

#Region "Check Schedule Functions - Identify Active Tasks"

    ''' <summary>
    ''' Identify Active Tasks
    ''' </summary>
    ''' <param name="sKey">The key to be injected into the schedule for later export to an Excel file.</param>
    ''' <returns>The number of tasks flagged as inactive.</returns>
    ''' <remarks>Future: The Task.Active property was first added in Project 2010 version.</remarks>
    Public Function check_BRIDEVIK_InactiveTasks _
(ByVal sKey As String, _
Optional ByVal sExemptCode As String = "") As Long

        ' On editions without the Active field the user is told and 0 is returned, because no
        ' filter on Active can be built there.
        Const sPROC As String = "check_BRIDEVIK_InactiveTasks"

10:     Dim tasks As MSP.Tasks
20:
        Try

30:         If bProj10Pro Then

40:             objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Active", Test:="equals", Value:="No", ShowInMenu:=False, ShowSummaryTasks:=False)

50:             SafeFilter(FILTERNAME)

60:             objProject.SelectSheet()

70:             tasks = objProject.ActiveSelection.Tasks

80:             If Not tasks Is Nothing Then

90:                 check_BRIDEVIK_InactiveTasks = tasks.Count

100:                InsertCurrentTag(sKey, tasks, Nothing)

110:
                End If

120:            SafeFilter("All Tasks")

130:
            Else

140:            MessageUser.ShowInfo(Me, "Tasks may only be marked as Active/Inactive in Professional editions of Project 2010 or greater. This check will be skipped.", sApp)

150:
            End If

160:
        Catch ex As Exception

170:        If Not ex.Data.Contains("Procedure") Then

180:            ex.Data.Add("Procedure", sPROC)

190:            ex.Data.Add("ERL", Err.Erl.ToString)

200:
            End If

210:        Throw ex

        End Try

    End Function

#End Region

#Region "Check Schedule Functions - Update Total Float Calculations and DCMA Critical Path Test"

    ''' <summary>
    ''' Update Total Float Calculations and DCMA Critical Path Test
    ''' </summary>
    ''' <param name="sKey">The key to be injected into the schedule for later export to an Excel file.</param>
    ''' <returns>Pass/Fail indicator. This process will FAIL if:
    ''' 1) There are no tasks identified as milestones (MileStoneField property - regardless if exported to Excel or physical Milestone property).
    ''' 2) There are tasks with negative total slack.
    ''' 3) There are no incomplete tasks with zero total slack, or the Project Finish does not move out by the added duration.
    ''' </returns>
    ''' <remarks></remarks>
    Public Function check_BRIDEVIK_DCMACritPath _
(ByVal sKey As String, _
Optional ByVal sExemptCode As String = "") As String

        ' Sets CPT_Result to 2 before any check runs, and only a pass overwrites it with 0, so
        ' every failure or early exit leaves 2 stored. The test adds the same DaystoMins(600,
        ' HoursPerDay) minutes to one task and, through the project calendar's DateAdd, to the
        ' original finish. A pass therefore means the finish moved by exactly the added work time.
        ' bCalcPass is True only from the duration change until its restore, so the Catch handler
        ' subtracts the minutes only while they are added.
        Const sPROC As String = "check_BRIDEVIK_DCMACritPath"

10:     Dim t As MSP.Task
20:     Dim tasks As MSP.Tasks
30:     Dim dFinish As Date
40:     Dim dNewFinish As Date
50:     Dim milestones() As Milestone
60:     Dim sDuration As Object
70:     Dim bCalcPass As Boolean = False
80:
        ' The return value starts as FAIL, and only a matching finish date turns it to PASS.
        Try

90:         check_BRIDEVIK_DCMACritPath = "FAIL"

100:        AddinModule.CurrentInstance.SetCustomDocumentProperty("CPT_Result", 2, MsoDocProperties.msoPropertyTypeNumber)

110:        AddinModule.CurrentInstance.InitializeProject()

120:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:=MjEvFLD, Test:="does not equal", Value:="", ShowInMenu:=False, ShowSummaryTasks:=False)

130:        SafeFilter(FILTERNAME)

140:        objProject.SelectSheet()

150:        tasks = objProject.ActiveSelection.Tasks

160:        If tasks Is Nothing Then
                'no tasks were found with the filter used above. User will be notified.
170:            MessageUser.ShowError(Me, "Process must end because there are no tasks identified as milestones. Please check this field and try again: [" & MjEvFLD & "]", sApp)

180:            check_BRIDEVIK_DCMACritPath = "FAIL"

                ' This exit comes before StoreMilestones, so nothing needs resetting yet. The view
                ' stays on FILTERNAME because the final SafeFilter("All Tasks") is skipped.
                GoTo NormalExit

            End If

            'Fill an array with all the tasks identified as Milestones.
200:        milestones = StoreMilestones(tasks)

            'Release COM object references
210:        ReleaseMilestones(tasks)

220:        objProject.CalculateProject()

230:        AddinModule.CurrentInstance.InitializeProject()

            'Filter for negative slack (less than zero). Negative slack is not allowed!
240:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Total Slack", Test:="is less than", Value:="0", ShowInMenu:=False, ShowSummaryTasks:=False)

250:        If bProj10Pro Then

                ' Only active tasks count as negative slack on editions that have the Active
                ' field.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)

            End If

260:        SafeFilter(FILTERNAME)

270:        objProject.SelectSheet()

280:        tasks = objProject.ActiveSelection.Tasks

290:        If Not tasks Is Nothing Then

                'There are tasks with negative slack. This is not allowed!
                'Milestone durations are set back to original value.
300:            MessageUser.ShowError(Me, "The DCMA Critical Path check found negative slack in your schedule. Please resolve this in order to continue this check.", sApp)

                'Reset my milestones
310:            ResetMilestones(milestones)

320:            objProject.CalculateProject()

330:            AddinModule.CurrentInstance.InitializeProject()

340:            objProject.SelectRow(Row:=1, RowRelative:=False)

350:            check_BRIDEVIK_DCMACritPath = "FAIL"

                ' ResetMilestones and CalculateProject ran just above, so leaving here skips only
                ' the CPT_Date write and the final filter reset.
                GoTo NormalExit

            End If

            'Store the Project Finish and the finish expected after adding 600 days.
370:        dFinish = objProject.ActiveProject.ProjectFinish

380:        dNewFinish = objProject.DateAdd(dFinish, DaystoMins(600, objProject.ActiveProject.HoursPerDay))

390:        SafeFilter("All Tasks")

            'Filter for incomplete tasks with zero total slack, sorted by start.
400:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Total Slack", Test:="equals", Value:="0", ShowInMenu:=False, ShowSummaryTasks:=False)

410:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Actual Finish", Test:="equals", Value:="NA", Operation:="And", ShowSummaryTasks:=False)

420:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Summary", Test:="equals", Value:="No", Operation:="And", ShowSummaryTasks:=False)

430:        If bProj10Pro Then

                ' Inactive tasks are left out so that an inactive zero-slack task is not picked as
                ' the task to lengthen.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)

            End If

440:        SafeFilter(FILTERNAME)

450:        objProject.Sort(Key1:="Start", Renumber:=False)

460:        objProject.SelectSheet()

470:        tasks = objProject.ActiveSelection.Tasks

480:        If tasks Is Nothing Then

490:            MessageUser.ShowError(Me, "The DCMA Critical Path check cannot continue since there are no incomplete tasks with 0 Total Slack.", sApp)

500:            check_BRIDEVIK_DCMACritPath = "FAIL"

                'Reset my milestones
                ResetMilestones(milestones)

                objProject.CalculateProject()

                ' Leaving here skips only the CPT_Date write and the final filter reset below.
                ' Anything that must always run has to be placed before this jump as well.
                GoTo NormalExit

            End If

520:        t = tasks(1)

530:
540:        sDuration = t.Duration

550:        t.Duration = t.Duration + DaystoMins(600, objProject.ActiveProject.HoursPerDay)

560:        bCalcPass = True

570:        objProject.CalculateProject()

580:        If objProject.ActiveProject.ProjectFinish = dNewFinish Then

590:            check_BRIDEVIK_DCMACritPath = "PASS"

600:            AddinModule.CurrentInstance.SetCustomDocumentProperty("CPT_Result", 0, MsoDocProperties.msoPropertyTypeNumber)

610:
            End If

620:        AddinModule.CurrentInstance.SetCustomDocumentProperty("CPT_Date", Format(objProject.ActiveProject.StatusDate, EXPDATEFMT), MsoDocProperties.msoPropertyTypeDate)

630:        t.Duration = sDuration

            bCalcPass = False

            'Reset my milestones
640:        ResetMilestones(milestones)

650:        objProject.CalculateProject()

660:        AddinModule.CurrentInstance.InitializeProject()

            'Reset the filter
670:        SafeFilter("All Tasks")

            'If the project finish after resetting the duration is later than the original finish, something did not work correctly.
680:        If objProject.ActiveProject.ProjectFinish > dFinish Then

690:            MessageUser.ShowError(Me, "After task ID [" & t.ID & "] had its duration increased/decreased for the Critical Path Test, the Project Finish date did not pull back to its original value of " & dFinish.ToString & ". You should close the schedule without saving, and then determine what network logic caused the Project Finish to remain in the future after the duration was reset.", sApp)

700:
            End If

710:
        Catch ex As Exception

720:        If objProject IsNot Nothing And bCalcPass Then

                'something failed after t.duration changed but before it was restored to the pre-test value.
                'Reset the duration
730:            objProject.ActiveCell.Task.Duration = objProject.ActiveCell.Task.Duration - DaystoMins(600, objProject.ActiveProject.HoursPerDay)

740:
            End If

            'Reset my milestones
            If milestones IsNot Nothing Then ResetMilestones(milestones)

750:        If Not ex.Data.Contains("Procedure") Then

760:            ex.Data.Add("Procedure", sPROC)

770:            ex.Data.Add("ERL", Err.Erl.ToString)

780:
            End If

790:        Throw ex

        End Try

' Reached by the early exits. The return value is already FAIL at this point.
NormalExit:

    End Function

#End Region

End Class
