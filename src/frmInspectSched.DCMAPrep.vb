' Tags the open project's tasks for the DCMA checks and then counts the tasks that each tag leaves
' in, using the Project interop objects and one shared named filter. DCMAChecksPrep calls
' DCMAFilterPrep first, because the two counts it takes depend on the DCMAXTOT and DCMAXNAF tags
' that DCMAFilterPrep writes into the tag field through InsertCurrentTag. Both routines rebuild
' FILTERNAME, apply it with SafeFilter and call SelectSheet, so ActiveSelection.Tasks yields the
' filtered rows. The results are left in form-level state: the tags on the tasks, and the fields
' dDcmaDivNAF and dDcmaDivTOT.
Imports Microsoft.Office.Interop
Imports QuasaVia.clsColorHex
Imports Newtonsoft.Json.Linq


Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form


#Region "Shared Subs used by TQC checks and DCMA tests"


    ''' <summary>
    ''' Sets dDcmaDivNAF to the number of tasks whose tag field lacks DCMAXNAF, and dDcmaDivTOT to
    ''' the number lacking DCMAXTOT. Each count is read after filtering with summaries hidden. Every
    ''' task tagged DCMAXTOT also gets DCMAXNAF, so dDcmaDivNAF is never larger than dDcmaDivTOT
    ''' when both come from a non-empty selection.
    ''' </summary>
    Private Sub DCMAChecksPrep()

        ' Stored in ex.Data together with Err.Erl, which is the last numeric line label reached.
        ' The Catch adds these only when Procedure is absent, so an exception rising from
        ' DCMAFilterPrep keeps that routine's name and label.
        Const PROCEDURE As String = "DCMAChecksPrep"


10:     Dim objTasks As MSProject.Tasks = Nothing


20:
        ' A Nothing task collection is treated as an empty result, and the count falls back to 1
        ' rather than 0. For example, if every task carries DCMAXNAF, dDcmaDivNAF becomes 1.
        Try

30:         StatusBar("Gathering required preliminary data for DCMA checks")

40:         Call DCMAFilterPrep()

50:         Call objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:=TagFLD, Test:="does not contain", Value:=DCMAXNAF, ShowSummaryTasks:=False)
60:         SafeFilter(FILTERNAME)

            'execute filter
70:         Call objProject.SelectSheet
80:         objTasks = objProject.ActiveSelection.Tasks
90:         If Not objTasks Is Nothing Then
100:            dDcmaDivNAF = objTasks.Count ' total filtered out tasks, adjusted for exceptions below
110:
            Else
120:            dDcmaDivNAF = 1
130:
            End If

140:        Call objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:=TagFLD, Test:="does not contain", Value:=DCMAXTOT, ShowSummaryTasks:=False)
150:        SafeFilter(FILTERNAME)

            'execute filter
160:        objProject.SelectSheet
170:        objTasks = objProject.ActiveSelection.Tasks
180:        If Not objTasks Is Nothing Then
190:            dDcmaDivTOT = objTasks.Count ' total filtered out tasks, adjusted for exceptions below
200:
            Else
210:            dDcmaDivTOT = 1
220:
            End If

230:

        Catch ex As Exception
240:        If Not ex.Data.Contains("Procedure") Then
250:            ex.Data.Add("Procedure", PROCEDURE)
260:            ex.Data.Add("ERL", Err.Erl.ToString())
270:
            End If
280:        Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Tags two exclusion sets. The first holds LOE, zero baseline duration, summary and, on
    ''' Project Professional, inactive tasks, and these get DCMAXTOT. The second adds every task
    ''' with an actual finish, and these get DCMAXNAF. Each set is checked against the project's
    ''' task count: at 90 percent or more, the user is asked whether to continue, and answering No
    ''' closes the form and returns early. For example, 200 tasks with 180 excluded gives 0.9, which
    ''' triggers the prompt. The second prompt is skipped once the first has been accepted. Finally,
    ''' each LOE summary's descendants get DCMAXTOT, and its unfinished descendants get DCMAXNAF.
    ''' </summary>
    Private Sub DCMAFilterPrep()

        ' Recorded in ex.Data by the Catch below, unless an inner call has already set Procedure.
        Const PROCEDURE As String = "DCMAFilterPrep"

10:     Dim objTask As MSProject.Task = Nothing
20:     Dim objTasks As MSProject.Tasks = Nothing
30:     Dim objTasks2 As MSProject.Tasks = Nothing


40:

50:     Dim sOutlineNumber As String = ""
60:     Dim sOutlineShared As String = ""
70:     Dim dTotTask As Double = 0
80:     Dim bBypassPct As Boolean = False


90:

        ' Each FilterEdit with Create and OverwriteExisting starts the shared filter afresh, and
        ' each later call with Operation appends one criterion. The exclusions are OR'ed, so tasks
        ' tagged X-NAF always include those tagged X-TOT. The loop reads descendants into
        ' objTasks2 so that objTasks, which it enumerates, is not replaced. Outline numbers compare
        ' as text, so the upper bound is the number followed by "/", the character after ".": for
        ' "3.1" the range holds "3.1.1" and "3.1.10" but not the sibling "3.10".
        Try

100:        dTotTask = objProject.ActiveProject.Tasks.Count

            'remove LOE
110:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:=EVTFLD, Test:="equals", Value:="LOE", ShowInMenu:=False, ShowSummaryTasks:=False)


            'remove durations = 0
120:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Baseline Duration", Test:="equals", Value:="0", Operation:="Or", ShowSummaryTasks:=False)

            'remove summaries
130:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Summary", Test:="equals", Value:="Yes", Operation:="Or", ShowSummaryTasks:=False)

            'remove tasks inactive in MSP10 Pro
140:        If bProj10Pro = True Then
                ' Appended only when bProj10Pro is True; otherwise the first exclusion set is
                ' built from three criteria. The criterion is OR'ed with the earlier ones like the
                ' rest. With a project of zero tasks, the ratios below are 0/0, which gives NaN;
                ' comparing NaN with 0.9 is False, so no prompt appears.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="No", Operation:="Or", ShowSummaryTasks:=False)
            End If
150:        SafeFilter(FILTERNAME)

            'execute filter
160:        objProject.SelectSheet
170:        objTasks = objProject.ActiveSelection.Tasks
180:        If Not objTasks Is Nothing Then
190:            Me.InsertCurrentTag(DCMAXTOT, objTasks, Nothing)
200:            If (objTasks.Count / dTotTask) >= 0.9 Then 'above 90% of tasks excluded
210:                If MessageUser.GetYesNo(Me, "More than 90% of the tasks in your schedule will be excluded from the DCMA checks. They are either LOE tasks, milestones (0-day Baseline Duration), summaries, or inactive. Are you sure you want to continue?", sApp) = DialogResult.No Then
220:                    bForceClose = True
230:                    Me.Close()
240:                    Exit Sub
                    End If
260:                bBypassPct = True
270:
280:
                End If
290:
            End If

            'remove completed tasks
300:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Actual Finish", Test:="does not equal", Value:="NA", Operation:="Or", ShowSummaryTasks:=False)
310:        SafeFilter(FILTERNAME)

            'execute filter
320:        objProject.SelectSheet
330:        objTasks = objProject.ActiveSelection.Tasks
340:        If Not objTasks Is Nothing Then
350:            Me.InsertCurrentTag(DCMAXNAF, objTasks, Nothing)
360:            If bBypassPct = False Then
370:                If (objTasks.Count / dTotTask) >= 0.9 Then 'above 90% of tasks excluded
380:                    If MessageUser.GetYesNo(Me, "More than 90% of the tasks in your schedule will be excluded from some DCMA checks. They are either LOE tasks, milestones (0-day Baseline Duration), summaries, inactive, or finished. Are you sure you want to continue?", sApp) = DialogResult.No Then
390:                        bForceClose = True
400:                        Me.Close()
410:                        Exit Sub
                        End If
430:
                    End If
440:
                End If
450:
            End If

            'get data on tasks for milestones checks on cum baseline work
460:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Summary", Test:="equals", Value:="Yes", ShowInMenu:=False, ShowSummaryTasks:=False)

            'remove LOE tasks
470:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=EVTFLD, Test:="equals", Value:="LOE", Operation:="And", ShowSummaryTasks:=False)
            'execute filter
480:        SafeFilter(FILTERNAME)

            'execute filter
490:        objProject.SelectSheet
500:        objTasks = objProject.ActiveSelection.Tasks
510:        If Not objTasks Is Nothing Then

520:            For Each objTask In objTasks

                    'determine full outline number for current milestone
530:                sOutlineNumber = objTask.OutlineNumber


                    'calculate shared outline
540:                sOutlineShared = sOutlineNumber & "/"

                    'create filter for current milestone
550:                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Outline Number", Test:="is greater than", Value:=sOutlineNumber, ShowInMenu:=False, ShowSummaryTasks:=False)
560:                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Outline Number", Test:="is less than", Value:=sOutlineShared, Operation:="And", ShowSummaryTasks:=False)

                    'execute filter
570:                SafeFilter(FILTERNAME)

                    'execute filter
580:                objProject.SelectSheet
590:                objTasks2 = objProject.ActiveSelection.Tasks
600:                If Not objTasks2 Is Nothing Then
610:                    Me.InsertCurrentTag(DCMAXTOT, objTasks2, Nothing)
620:
                    End If

630:                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Outline Number", Test:="is greater than", Value:=sOutlineNumber, ShowInMenu:=False, ShowSummaryTasks:=False)
640:                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Outline Number", Test:="is less than", Value:=sOutlineShared, Operation:="And", ShowSummaryTasks:=False)

                    'remove completed tasks
650:                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Actual Finish", Test:="equals", Value:="NA", Operation:="And", ShowSummaryTasks:=False)


660:                SafeFilter(FILTERNAME)


                    'execute filter
670:                objProject.SelectSheet
680:                objTasks2 = objProject.ActiveSelection.Tasks
690:                If Not objTasks2 Is Nothing Then
700:                    Me.InsertCurrentTag(DCMAXNAF, objTasks2, Nothing)
710:
                    End If

720:
                Next objTask


730:
            End If

740:

        Catch ex As Exception
750:        If Not ex.Data.Contains("Procedure") Then
760:            ex.Data.Add("Procedure", PROCEDURE)
770:            ex.Data.Add("ERL", Err.Erl.ToString())
780:
            End If
790:        Throw ex
        End Try

    End Sub

#End Region


End Class
