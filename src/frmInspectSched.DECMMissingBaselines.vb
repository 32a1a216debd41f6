' Measures how many detail tasks in the active Microsoft Project schedule lack a baseline start or
' finish, by rebuilding a named task filter step by step and counting what each filtered sheet
' selection returns. The first filter (non-summary tasks, plus Active ones when bProj10Pro is set,
' minus exempt tasks when bUseExempt is set) gives the denominator. Baseline criteria are then
' appended to give the missing count, and those tasks are tagged. An optional pass counts exempt
' tasks that also lack baselines. The results fill a DCMACheck judged against a 5 percent goal.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports MSProject = Microsoft.Office.Interop.MSProject
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices.ComTypes
Imports Microsoft.Office.Interop.MSProject
Imports System.Windows.Forms

Imports Microsoft.VisualBasic.FileIO
Imports WINDOWS = System.Windows


Imports OPDECActCom64
Imports OPDECActCom
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.MSProject.Utility
Imports Microsoft.Office.Interop.MSProject.Tasks

Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the missing-baseline metric. sKey is passed with the missing tasks to
    ''' InsertCurrentTag, and sExemptCode is the text the exemption field must not contain for a
    ''' task to be counted, or must contain for it to count as exempt.
    ''' </summary>
    Public Function check_DECM_MissBslDates(sKey As String, Optional sExemptCode As String = "") As DCMACheck
10:     Dim oFltTasks As Tasks = Nothing
        ' Accumulates Exempt, Count, Denom, Percentage, Goal and Score, and is returned only if no
        ' exception escapes.
        Dim dcmaCheck As New DCMACheck
20:     Dim nMissing As Double = 0
30:     Dim nGoal As Long = 5
40:     Dim nTotTasks As Double = 0

        ' Written into the exception's Data under "Procedure", with the Erl line label under
        ' "ERL", only when no inner call has already tagged the exception.
        Const PROC = "check_DECM_MissBslDates"

50:     Try
60:         dcmaCheck.Exempt = 0
70:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Summary", Test:="equals", Value:="No", ShowSummaryTasks:=False)

80:         If bProj10Pro Then
                ' An empty FieldName with a NewFieldName appends a criterion row to the existing
                ' filter, joined to the previous rows by And.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
            End If

90:         If bUseExempt Then
100:            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=ExemptFLD, Test:="does not contain", Value:=sExemptCode, Operation:="And", ShowSummaryTasks:=False)
110:        Else
120:            dcmaCheck.Exempt = True
130:        End If

140:        SafeFilter(FILTERNAME)
150:        objProject.SelectSheet()
160:        oFltTasks = objProject.ActiveSelection.Tasks
170:        If Not oFltTasks Is Nothing Then
180:            nTotTasks = oFltTasks.Count
190:        End If

200:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Parenthesis:=True, FieldName:="", NewFieldName:="Baseline Start", Test:="equals", Value:="NA", Operation:="And", ShowSummaryTasks:=False)
210:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Baseline Finish", Test:="equals", Value:="NA", Operation:="Or", ShowSummaryTasks:=False)

220:        SafeFilter(FILTERNAME)
230:        objProject.SelectSheet()
240:        oFltTasks = objProject.ActiveSelection.Tasks
250:        If Not oFltTasks Is Nothing Then
260:            nMissing = oFltTasks.Count
270:            InsertCurrentTag(sKey, oFltTasks)
280:        End If

            '>CHeck exemptions
290:        If bUseExempt Then
300:            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Summary", Test:="equals", Value:="No", ShowSummaryTasks:=False)
310:            If bProj10Pro Then

                    ' The exemption pass recreates the filter with Create and OverwriteExisting,
                    ' which drops all earlier rows. The Summary and Active rows are therefore
                    ' added again before the contains-exempt row and the parenthesised Baseline
                    ' Start or Baseline Finish group.
                    objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
                End If

320:            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=ExemptFLD, Test:="contains", Value:=sExemptCode, Operation:="And", ShowSummaryTasks:=False)

330:            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Parenthesis:=True, FieldName:="", NewFieldName:="Baseline Start", Test:="equals", Value:="NA", Operation:="And", ShowSummaryTasks:=False)
340:            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Baseline Finish", Test:="equals", Value:="NA", Operation:="Or", ShowSummaryTasks:=False)

350:            SafeFilter(FILTERNAME)
360:            objProject.SelectSheet()
370:            oFltTasks = objProject.ActiveSelection.Tasks
380:            If Not oFltTasks Is Nothing Then
390:                dcmaCheck.Exempt = oFltTasks.Count
400:            End If
410:        End If

420:        dcmaCheck.Count = nMissing
430:        dcmaCheck.Denom = nTotTasks
440:        dcmaCheck.Percentage = nMissing / nTotTasks * 100
450:        dcmaCheck.Goal = " <= " & nGoal
460:        dcmaCheck.Score = dcmaCheck.Percentage <= nGoal

470:    Catch ex As Exception
480:        If Not ex.Data.Contains("Procedure") Then
490:            ex.Data.Add("Procedure", PROC)
500:            ex.Data.Add("ERL", Err.Erl.ToString)
510:        End If
520:        Throw ex
        End Try

        ' Score holds when the percentage is at most 5. For example, 8 missing of 200 tasks gives
        ' 4 and passes, while 12 of 200 gives 6 and fails.
        Return dcmaCheck

    End Function

End Class
