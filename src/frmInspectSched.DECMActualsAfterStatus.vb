' Measures, for one DCMA-style check, the share of started non-summary tasks whose actual start or
' actual finish falls after the project status date. Each count rebuilds or extends the shared
' Project filter FILTERNAME through FilterEdit, passes it to SafeFilter, selects the whole sheet
' and reads ActiveSelection.Tasks, so the filter edits must come before each selection read.
' bProj10Pro adds an Active = Yes row, bUseExempt adds rows on ExemptFLD matched against
' sExemptCode, and a third pass then counts the exempt tasks. The results fill a DCMACheck, and
' any exception is tagged with the procedure name and the last nErrLine reached, then rethrown.
#Region "Imports"
Imports AddinExpress.MSO
Imports AddinExpress.MSO.ADXRibbonGroupItemSizeMode
Imports QuasaVia.GeneralUtilities
Imports QuasaVia.BRIDEVIKConstants
Imports QuasaVia.FieldUtilities
Imports QuasaVia.frmDiagnostic
Imports QuasaVia.LogUtilities
Imports MSProject = Microsoft.Office.Interop.MSProject
#End Region

Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form

    '*****************DCMA*****************

    Public Function check_DECM_InvalASAF(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck 'DCMA9
        Dim dStatDate As Date
        Dim objActualTasks As MSProject.Tasks 'MSProject.Task ''this will be a collection of tasks
        ' Double rather than an integer count, so the percentage division later is floating point.
        Dim nActualCount As Double 'actual number of tasks that meet the first filter 
        Dim nTotalCount As Double 'total number of ended tasks OR have test for "no"

        ' nErrLine is a breadcrumb: it is bumped before each step so the Catch block can report
        ' which step was running when a failure occurred.
        Dim nErrLine As Integer = 10

        nErrLine = 20
        objActualTasks = Nothing
        nErrLine = 30
        nActualCount = 0
        nErrLine = 40
        nTotalCount = 0
        ' The check passes when the percentage is at or below this value.
        Dim nGoal As Long = 5 'goal is less than this
        nErrLine = 50
        Try

            nErrLine = 60

            ' Reset first; it stays 0 only when exemptions are used and no exempt tasks are found.
            check_DECM_InvalASAF.Exempt = 0

            nErrLine = 70
            dStatDate = objProject.ActiveProject.StatusDate 'Status date value.

            ' Create with OverwriteExisting replaces any earlier criteria stored under FILTERNAME,
            ' so each run starts from Summary = No only.
            nErrLine = 80
            'initialize flds and values
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, _
                    FieldName:="Summary", Test:="equals", Value:="No", Operation:="And", ShowSummaryTasks:=False)

            nErrLine = 90
            ' Excluding NA keeps only tasks that have actually started; these form the
            ' denominator.
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Actual Start", Test:="does not equal", Value:="NA", Operation:="And", ShowSummaryTasks:=False)

            nErrLine = 100
            'v8 or 10 pro
            If bProj10Pro Then
                ' Inactive tasks are dropped only when the bProj10Pro flag is set.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
            End If

            nErrLine = 110
            'Use Exempt is checked.
            If bUseExempt Then
                'if NOT "" then USE IT.
                'Task, Deliverable, or On-Off-Ramp = No. 
                nErrLine = 120
                ' Exempt tasks are removed from the denominator by excluding any whose ExemptFLD
                ' text contains sExemptCode.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=ExemptFLD, Test:="does not contain", Value:=sExemptCode, Operation:="And", ShowSummaryTasks:=False)
                nErrLine = 130
            Else
                ' Exempt is set to -1 to show that exemption does not apply, which keeps it
                ' distinct from a genuine zero count.
                nErrLine = 140
                'IF NO EXEMPT FLD THEN USE 0/N/A
                check_DECM_InvalASAF.Exempt = -1
                nErrLine = 150
            End If

            nErrLine = 160
            SafeFilter(FILTERNAME)

            nErrLine = 170
            ' SelectSheet selects every row the filtered view shows, so ActiveSelection.Tasks
            ' holds exactly the tasks that passed the filter.
            objProject.SelectSheet()
            nErrLine = 180
            objActualTasks = objProject.ActiveSelection.Tasks

            nErrLine = 190
            If Not objActualTasks Is Nothing Then
                nErrLine = 200
                nTotalCount = objActualTasks.Count
                nErrLine = 210
            Else
                nErrLine = 220
                ' A Nothing selection gives a denominator of 1, which avoids dividing by zero and
                ' turns an empty result into a 0% pass.
                nTotalCount = 1 'NOT 0 as that is OK (which is 100%)
                nErrLine = 230
            End If

            nErrLine = 240
            ' Create is omitted, so these rows are appended to the existing filter criteria.
            ' Parenthesis opens a group for Actual Start after the status date that also excludes
            ' NA.
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Parenthesis:=True, FieldName:="", NewFieldName:="Actual Start", Test:="is greater than", Value:=dStatDate, Operation:="And", ShowSummaryTasks:=False)
            nErrLine = 250
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Actual Start", Test:="does not equal", Value:="NA", Operation:="And", ShowSummaryTasks:=False)

            nErrLine = 260
            ' This second group is joined with Or, so a task qualifies if either its actual start
            ' or its actual finish lies after dStatDate.
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Parenthesis:=True, FieldName:="", NewFieldName:="Actual Finish", Test:="is greater than", Value:=dStatDate, Operation:="Or", ShowSummaryTasks:=False)
            nErrLine = 270
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Actual Finish", Test:="does not equal", Value:="NA", Operation:="And", ShowSummaryTasks:=False)

            nErrLine = 280
            ' The Summary, Active and exempt rows are re-added after the Or groups so that they
            ' constrain the combined result as well.
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Summary", Test:="equals", Value:="No", Operation:="And", ShowSummaryTasks:=False)

            'v8 or 10 pro
            nErrLine = 290
            If bProj10Pro Then
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
            End If

            'Use Exempt is checked.
            nErrLine = 300
            If bUseExempt Then
                'if NOT "" then USE IT.
                'Task, Deliverable, or On-Off-Ramp = No. 
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=ExemptFLD, Test:="does not contain", Value:=sExemptCode, Operation:="And", ShowSummaryTasks:=False)
            End If
            nErrLine = 310
            ' The same filter, SafeFilter, SelectSheet and Tasks sequence as the denominator pass,
            ' now reading the numerator set.
            SafeFilter(FILTERNAME)

            nErrLine = 320
            objProject.SelectSheet()

            nErrLine = 330
            objActualTasks = objProject.ActiveSelection.Tasks
            nErrLine = 340
            If Not objActualTasks Is Nothing Then
                nErrLine = 350
                nActualCount = objActualTasks.Count
                nErrLine = 360
                ' Only the numerator tasks, the ones with actuals after the status date, are
                ' passed with sKey to InsertCurrentTag.
                InsertCurrentTag(sKey, objActualTasks, Nothing)
                nErrLine = 370
            End If

            nErrLine = 380
            If bUseExempt Then
                nErrLine = 390
                ' This pass rebuilds the filter from scratch, because reusing the appended filter
                ' would keep the earlier does-not-contain exempt row.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Summary", Test:="equals", Value:="No", Operation:="And", ShowSummaryTasks:=False)

                'v8 or 10 pro
                nErrLine = 400
                If bProj10Pro Then
                    objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
                End If

                'Use Exempt is checked.
                nErrLine = 410
                ' The test is now "contains", so this pass counts only exempt tasks that have
                ' actual dates after the status date.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=ExemptFLD, Test:="contains", Value:=sExemptCode, Operation:="And", ShowSummaryTasks:=False)

                nErrLine = 420
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Parenthesis:=True, FieldName:="", NewFieldName:="Actual Start", Test:="is greater than", Value:=dStatDate, Operation:="And", ShowSummaryTasks:=False)

                nErrLine = 430
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Actual Start", Test:="does not equal", Value:="NA", Operation:="And", ShowSummaryTasks:=False)

                nErrLine = 440
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Parenthesis:=True, FieldName:="", NewFieldName:="Actual Finish", Test:="is greater than", Value:=dStatDate, Operation:="Or", ShowSummaryTasks:=False)
                nErrLine = 450
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Actual Finish", Test:="does not equal", Value:="NA", Operation:="And", ShowSummaryTasks:=False)

                nErrLine = 460
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Summary", Test:="equals", Value:="No", Operation:="And", ShowSummaryTasks:=False)

                nErrLine = 470
                If bProj10Pro Then
                    objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
                End If
                nErrLine = 480
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=ExemptFLD, Test:="contains", Value:=sExemptCode, Operation:="And", ShowSummaryTasks:=False)

                nErrLine = 490
                SafeFilter(FILTERNAME)

                nErrLine = 500
                objProject.SelectSheet()

                nErrLine = 510
                objActualTasks = objProject.ActiveSelection.Tasks
                nErrLine = 520
                If Not objActualTasks Is Nothing Then
                    nErrLine = 530
                    ' If the selection is Nothing, Exempt stays at 0.
                    check_DECM_InvalASAF.Exempt = objActualTasks.Count
                    nErrLine = 540
                End If
                nErrLine = 550
            End If

            'insert current values INTO DCMA COLUMN
            nErrLine = 560
            check_DECM_InvalASAF.Count = nActualCount
            nErrLine = 570
            check_DECM_InvalASAF.Denom = nTotalCount
            nErrLine = 580
            ' For example, 3 flagged tasks out of 120 started tasks gives 3 / 120 * 100 = 2.5.
            check_DECM_InvalASAF.Percentage = nActualCount / nTotalCount * 100
            nErrLine = 590
            check_DECM_InvalASAF.Goal = " <= " & nGoal
            nErrLine = 600
            ' With nGoal 5, a percentage of 2.5 scores True, while 7 of 120 (about 5.83) scores
            ' False; exactly 5 still passes because the test is <=.
            check_DECM_InvalASAF.Score = (check_DECM_InvalASAF.Percentage <= nGoal)
            nErrLine = 610
        Catch ex As Exception
            Dim nFailLine As Integer = nErrLine
            nErrLine = 620
            ' An outer caller may have already tagged the exception, so the keys are added only
            ' when absent. This keeps the innermost procedure and line and avoids a duplicate-key
            ' error from Data.Add.
            If Not ex.Data.Contains("Procedure") Then 'use as Key because cannot dup keys
                nErrLine = 630
                ex.Data.Add("Procedure", "check_DECM_InvalASAF")
                nErrLine = 640
                ex.Data.Add("ERL", nFailLine.ToString)
                nErrLine = 650
            End If
            nErrLine = 660
            ' The exception is rethrown with its Data entries attached, so the caller decides how
            ' to report it.
            Throw ex
        End Try
    End Function        'check_DECM_InvalASAF
End Class
