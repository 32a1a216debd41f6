' Scores two schedule health checks against the open Microsoft Project plan. The missed-link check
' builds a named task filter clause by clause with FilterEdit: the first call creates or
' overwrites it, and each later call appends with And/Or. After each build it applies the filter,
' selects the sheet and walks ActiveSelection.Tasks, counting only tasks whose EVT code appears in
' the pipe-delimited AllowedEVTS and is not LOE. The hidden critical path check delegates to
' check_BRIDEVIK_DCMACritPath. Both checks add the procedure name and Erl to any exception and
' rethrow it.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core

Imports System.IO

Imports Microsoft.VisualBasic.FileIO


Partial Public Class frmInspectSched
	Inherits Form

#Region "Module Variables"

#End Region
#Region "Schedule Criterion functions return Count, Denom and Score"

#Region "Missed Predecessors/Successors"

	''' <summary>
	''' Counts unfinished, non-summary tasks that have an EVT code, leaving out exempt tasks when
	''' exemptions are on, to get the denominator. It then appends a parenthesised "no predecessors
	''' or no successors" clause to the same filter to get the count, and tags each offender under
	''' sKey. Exempt is -1 when exemptions are off; otherwise a rebuilt filter counts the exempt
	''' tasks missing a link. Wrapping sEvt in pipes matches only whole codes. Percentage is
	''' Count/Denom*100, so 3 of 40 gives 7.5, which passes against the limit of 10. With a zero
	''' denominator, 0/0 gives NaN and the Score is False.
	''' </summary>
	Public Function check_DECM_MissPredSucc(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck

10:		Dim dDENOM As Double = 0
20:		Dim dCount As Double = 0
30:		Dim TSK As MSProject.Task = Nothing
40:		Dim TSKS As MSProject.Tasks = Nothing
50:		Dim dPercentThreshold As Long = 10
60:		Dim dExempt As Double = 0
70:		Dim sEvt As String = ""
80:		Try
			'initialize struct
90:			check_DECM_MissPredSucc.Exempt = 0
100:		objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Actual Finish", Test:="equals", Value:="NA", ShowSummaryTasks:=False)
110:		objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Summary", Test:="equals", Value:="No", Operation:="And", ShowSummaryTasks:=False)
120:		objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=EVTFLD, Test:="does not equal", Value:="", Operation:="And", ShowSummaryTasks:=False)
130:		If bProj10Pro = True Then
				' The Active clause is added only when bProj10Pro is set, which keeps inactive
				' tasks out of the denominator; the count filter inherits this clause because it
				' extends the same filter.
				objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
			End If
140:		If bUseExempt Then
150:			objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=ExemptFLD, Test:="does not contain", Value:=sExemptCode, Operation:="And", ShowSummaryTasks:=False)
160:
			Else
170:			check_DECM_MissPredSucc.Exempt = -1
180:
			End If

190:		SafeFilter(FILTERNAME)
200:		objProject.SelectSheet()
210:		TSKS = objProject.ActiveSelection.Tasks
220:		If Not TSKS Is Nothing Then
230:			For Each TSK In TSKS
240:				sEvt = TSK.GetField(objProject.FieldNameToFieldConstant(EVTFLD))
250:				If (InStr(AllowedEVTS, "|" & sEvt & "|") > 0 And sEvt <> "LOE") Then
260:					dDENOM = dDENOM + 1
270:
					End If
280:
				Next
290:
			End If

300:		TSKS = Nothing
310:		objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", Parenthesis:=True, NewFieldName:="Predecessors", Test:="equals", Value:="", Operation:="And", ShowSummaryTasks:=False)
320:		objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Successors", Test:="equals", Value:="", Operation:="Or", ShowSummaryTasks:=False)
330:		SafeFilter(FILTERNAME)
340:		objProject.SelectSheet()
350:		TSKS = objProject.ActiveSelection.Tasks
360:		If Not TSKS Is Nothing Then
370:			For Each TSK In TSKS
380:				sEvt = TSK.GetField(objProject.FieldNameToFieldConstant(EVTFLD))
390:				If (InStr(AllowedEVTS, "|" & sEvt & "|") > 0 And sEvt <> "LOE") Then
400:					dCount = dCount + 1
410:					InsertCurrentTag(sKey, Nothing, TSK)
420:
					End If
430:
				Next
440:
			End If

450:		If bUseExempt Then
460:			objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Actual Finish", Test:="equals", Value:="NA", ShowSummaryTasks:=False)
470:			objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Summary", Test:="equals", Value:="No", Operation:="And", ShowSummaryTasks:=False)
480:			objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=EVTFLD, Test:="does not equal", Value:="", Operation:="And", ShowSummaryTasks:=False)
490:			If bProj10Pro = True Then
					' The filter is rebuilt from scratch because the main filter excludes the
					' exempt code. It repeats the same base clauses, and the Active clause again
					' depends on bProj10Pro, so exempt tasks are measured on the same population,
					' flipped to "contains" the code.
					objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
				End If
500:			objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=ExemptFLD, Test:="contains", Value:=sExemptCode, Operation:="And", ShowSummaryTasks:=False)
510:			objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", Parenthesis:=True, NewFieldName:="Predecessors", Test:="equals", Value:="", Operation:="And", ShowSummaryTasks:=False)
520:			objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Successors", Test:="equals", Value:="", Operation:="Or", ShowSummaryTasks:=False)
530:			SafeFilter(FILTERNAME)
540:			objProject.SelectSheet()
550:			TSKS = objProject.ActiveSelection.Tasks
560:			If Not TSKS Is Nothing Then
570:				For Each TSK In TSKS
580:					sEvt = TSK.GetField(objProject.FieldNameToFieldConstant(EVTFLD))
590:					If (InStr(AllowedEVTS, "|" & sEvt & "|") > 0 And sEvt <> "LOE") Then
600:						dExempt = dExempt + 1
610:
						End If
620:
					Next
630:
				End If
640:			check_DECM_MissPredSucc.Exempt = dExempt
650:
			End If

660:		check_DECM_MissPredSucc.Count = dCount
670:		check_DECM_MissPredSucc.Denom = dDENOM
680:		check_DECM_MissPredSucc.Percentage = (dCount / dDENOM) * 100
690:		check_DECM_MissPredSucc.Goal = " <= " & dPercentThreshold
700:		check_DECM_MissPredSucc.Score = check_DECM_MissPredSucc.Percentage <= dPercentThreshold
710:
		Catch ex As Exception
			'----Enter information into exception-----
720:		If Not ex.Data.Contains("Procedure") Then
730:			ex.Data.Add("Procedure", "check_DECM_MissPredSucc")
740:			ex.Data.Add("ERL", Err.Erl.ToString)
750:

			End If
			'-----------------------------------------
760:		Throw ex

		End Try


	End Function

#End Region

#Region "Hidden Critical Path"
	''' <summary>
	''' Sets Count, Denom, Percentage and Exempt to -1 because this check produces no ratio. Score
	''' is True only when the helper returns exactly "PASS". The helper is always called with two
	''' empty strings, so sKey and sExemptCode have no effect here.
	''' </summary>
	Public Function check_DECM_CritPath(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck

10:		Dim sCP As String
20:		Try
30:			check_DECM_CritPath.Count = -1
40:			check_DECM_CritPath.Denom = -1
50:			check_DECM_CritPath.Percentage = -1
60:			check_DECM_CritPath.Exempt = -1

70:			sCP = check_BRIDEVIK_DCMACritPath("", "")
80:			check_DECM_CritPath.Score = (sCP = "PASS")
90:			Return check_DECM_CritPath
		Catch ex As Exception

100:		If Not ex.Data.Contains("Procedure") Then
110:			ex.Data.Add("Procedure", "check_DECM_CritPath")
120:			ex.Data.Add("ERL", Err.Erl.ToString)
130:

			End If
			'-----------------------------------------
140:		Throw ex

		End Try

	End Function
#End Region

#End Region

End Class
