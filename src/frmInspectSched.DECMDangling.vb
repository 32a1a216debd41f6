' Scores how many incomplete, baselined, non-summary, non-LOE tasks have dangling start or finish
' logic, by rebuilding one shared Project filter several times and reading the tasks it leaves
' selected. Each pass follows the same order: edit FILTERNAME, apply it with SafeFilter, call
' SelectSheet, then read ActiveSelection.Tasks. The first two passes sort by baseline dates to
' find the earliest Baseline Start and the latest Baseline Finish. If either is missing, the check
' returns -1 in every number with Score True. The third pass sets the denominator, and the fourth
' appends conditions that drop tasks on those boundary dates.
Option Strict Off
Option Explicit On

Imports AddinExpress.MSO
Imports Microsoft.Office.Interop.MSProject.PjTaskLinkType
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Runtime.InteropServices
Imports MSProject = Microsoft.Office.Interop.MSProject

Partial Public Class frmInspectSched
	Inherits System.Windows.Forms.Form

#Region "Familiar checks"

	''' <summary>
	''' A task is flagged if it has no predecessors, or no successors, or, when its Duration is
	''' above zero, if its links lack a FS or SS link into its start or a FS or FF link out of its
	''' finish. A flagged task whose exempt field equals sExemptCode instead raises lExempt and
	''' lowers the denominator. lExempt starts at -1 when exemptions are off. Example: 200 tasks
	''' with 3 exempt gives a denominator of 197, and 4 flagged tasks gives about 2.03 percent. With
	''' lGoal at 0, Score is True only at 0 percent. Errors get the procedure name and Erl added,
	''' then are rethrown.
	''' </summary>
	Public Function check_DECM_Dangling(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
10:		Dim tskSel As MSProject.Tasks = Nothing
20:		Dim tsk As MSProject.Task = Nothing
30:		Dim tskDep As MSProject.TaskDependency
40:		Dim sStatus As String = tsslStatus.Text
60:		Dim sBaseStart As String = "", sBaseFinish As String = ""
70:		Dim dCount As Double = 0
80:		Dim dDenom As Double = 0
90:		Dim lExempt As Long = 0
100:	Dim lGoal As Long = 0
140:	Dim lCounter As Long = 0
150:	Dim bStartLinked As Boolean = False
160:	Dim bFinishLinked As Boolean = False
170:	Try
180:		If Not bUseExempt Then
190:			lExempt = -1
200:		End If
210:		SafeFilter("All Tasks")
220:		objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Summary", Test:="equals", Value:="No", ShowSummaryTasks:=False)
230:		objProject.FilterEdit(Name:=FILTERNAME, TaskFIlter:=True, FieldName:="", NewFieldName:="Baseline Start", Test:="does Not equal", Value:="NA", Operation:="And", ShowSummaryTasks:=False)
240:		If bProj10Pro Then objProject.FilterEdit(Name:=FILTERNAME, TaskFIlter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
250:		SafeFilter(FILTERNAME)
260:		objProject.Sort(Key1:="Baseline Start", Renumber:=False)
270:		objProject.SelectSheet()
280:		tskSel = objProject.ActiveSelection.Tasks
290:		If tskSel IsNot Nothing Then
300:			sBaseStart = CDate(tskSel.Item(1).BaselineStart).ToShortDateString & " " & CDate(tskSel.Item(1).BaselineStart).ToShortTimeString
310:		End If
320:		SafeFilter("All Tasks")
330:		objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Summary", Test:="equals", Value:="No", ShowSummaryTasks:=False)
340:		objProject.FilterEdit(Name:=FILTERNAME, TaskFIlter:=True, FieldName:="", NewFieldName:="Baseline Finish", Test:="does Not equal", Value:="NA", Operation:="And", ShowSummaryTasks:=False)
350:		If bProj10Pro Then objProject.FilterEdit(Name:=FILTERNAME, TaskFIlter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
360:		SafeFilter(FILTERNAME)
370:		objProject.Sort(Key1:="Baseline Finish", Ascending1:=False, Renumber:=False)
380:		objProject.SelectSheet()
390:		tskSel = objProject.ActiveSelection.Tasks
400:		If tskSel IsNot Nothing Then
410:			sBaseFinish = CDate(tskSel.Item(1).BaselineFinish).ToShortDateString & " " & CDate(tskSel.Item(1).BaselineFinish).ToShortTimeString
420:		End If
430:		If sBaseStart = "" Or sBaseFinish = "" Then
440:			MessageUser.ShowInfo(Me, "The ""(06A204b) Dangling Starts Or Finishes"" check requires your schedule to have Baseline Start And Baseline Finish dates. This check will be skipped.", sApp)
450:			SafeFilter("All Tasks")
460:			check_DECM_Dangling.Exempt = -1
470:			check_DECM_Dangling.Count = -1
480:			check_DECM_Dangling.Denom = -1
490:			check_DECM_Dangling.Percentage = -1
500:			check_DECM_Dangling.Goal = -1
510:			check_DECM_Dangling.Score = True
520:			Exit Function
530:		End If
540:		objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Actual Finish", Test:="equals", Value:="NA", ShowSummaryTasks:=False)
550:		objProject.FilterEdit(Name:=FILTERNAME, TaskFIlter:=True, FieldName:="", NewFieldName:="Summary", Test:="equals", Value:="No", Operation:="And", ShowSummaryTasks:=False)
560:		objProject.FilterEdit(Name:=FILTERNAME, TaskFIlter:=True, FieldName:="", NewFieldName:=EVTFLD, Test:="does Not equal", Value:="LOE", Operation:="And", ShowSummaryTasks:=False)
570:		objProject.FilterEdit(Name:=FILTERNAME, TaskFIlter:=True, FieldName:="", NewFieldName:="Baseline Start", Test:="does Not equal", Value:="NA", Operation:="And", ShowSummaryTasks:=False)
580:		objProject.FilterEdit(Name:=FILTERNAME, TaskFIlter:=True, FieldName:="", NewFieldName:="Baseline Finish", Test:="does Not equal", Value:="NA", Operation:="And", ShowSummaryTasks:=False)
590:		If bProj10Pro Then objProject.FilterEdit(Name:=FILTERNAME, TaskFIlter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
600:		SafeFilter(FILTERNAME)
610:		objProject.SelectSheet()
620:		tskSel = objProject.ActiveSelection.Tasks
630:		If tskSel IsNot Nothing Then
640:			dDenom = tskSel.Count
650:		End If
660:		objProject.FilterEdit(Name:=FILTERNAME, TaskFIlter:=True, FieldName:="", NewFieldName:="Baseline Start", Test:="does Not equal", Value:=sBaseStart, Operation:="And", ShowSummaryTasks:=False)
670:		objProject.FilterEdit(Name:=FILTERNAME, TaskFIlter:=True, FieldName:="", NewFieldName:="Baseline Finish", Test:="does Not equal", Value:=sBaseFinish, Operation:="And", ShowSummaryTasks:=False)
680:		SafeFilter(FILTERNAME)
690:		objProject.SelectSheet()
700:		tskSel = objProject.ActiveSelection.Tasks
710:		If tskSel IsNot Nothing Then
720:			For Each tsk In tskSel
730:				If tsk Is Nothing Then
740:					Continue For
750:				End If
760:				tsk.GetField(objProject.FieldNameToFieldConstant(EVTFLD))
770:				lCounter += 1
780:				If lCounter Mod 50 = 0 Then
790:					StatusBar(sStatus & " ... " & Math.Round(lCounter / tskSel.Count * 100, 0) & "% Complete")
800:					Application.DoEvents()
810:				End If
820:				If tsk.Predecessors = "" Then
830:					If bUseExempt AndAlso tsk.GetField(objProject.FieldNameToFieldConstant(ExemptFLD)) = sExemptCode Then
840:						lExempt += 1
850:						dDenom -= 1
860:					Else
870:						dCount += 1
880:						InsertCurrentTag(sKey, Nothing, tsk)
890:					End If
900:					Continue For
910:				End If
920:				If tsk.Successors = "" Then
930:					If bUseExempt AndAlso tsk.GetField(objProject.FieldNameToFieldConstant(ExemptFLD)) = sExemptCode Then
940:						lExempt += 1
950:						dDenom -= 1
960:					Else
970:						dCount += 1
980:						InsertCurrentTag(sKey, Nothing, tsk)
990:					End If
1000:				Continue For
1010:			End If
1020:			If tsk.Duration > 0 Then
1030:				bStartLinked = False
1040:				bFinishLinked = False
1050:				For Each tskDep In tsk.TaskDependencies
1060:					If tskDep.From.ID <> tsk.ID Then
1070:						If tskDep.Type = pjFinishToStart Or tskDep.Type = pjStartToStart Then
1080:							bStartLinked = True
1090:						End If
1100:					Else
1110:						If tskDep.Type = pjFinishToStart Or tskDep.Type = pjFinishToFinish Then
1120:							bFinishLinked = True
1130:						End If
1140:					End If
1150:				Next
1160:				If Not (bStartLinked And bFinishLinked) Then
1170:					If bUseExempt AndAlso tsk.GetField(objProject.FieldNameToFieldConstant(ExemptFLD)) = sExemptCode Then
1180:						lExempt += 1
1190:						dDenom -= 1
1200:					Else
1210:						dCount += 1
1220:						InsertCurrentTag(sKey, Nothing, tsk)
1230:					End If
1240:					Continue For
1250:				End If
1260:			End If
1270:		Next
1280:	End If
1290:	AddinModule.CurrentInstance.InitializeProject()
1300:	check_DECM_Dangling.Exempt = lExempt
1310:	check_DECM_Dangling.Count = CLng(dCount)
1320:	check_DECM_Dangling.Denom = CLng(dDenom)
1330:	If dDenom <> 0 Then check_DECM_Dangling.Percentage = dCount / dDenom * 100
1340:	check_DECM_Dangling.Goal = " = " & lGoal
1350:	check_DECM_Dangling.Score = check_DECM_Dangling.Percentage <= lGoal
1360: Catch ex As Exception
1370:	If Not ex.Data.Contains("Procedure") Then
1380:		ex.Data.Add("Procedure", "check_DECM_Dangling")
1390:		ex.Data.Add("ERL", Err.Erl.ToString())
1400:	End If
1410:	Throw ex
	End Try
	End Function

#End Region
End Class
