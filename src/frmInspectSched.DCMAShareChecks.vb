Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DCMA 5: incomplete tasks with a hard constraint (Must Start On, Must Finish On, Start No
    ''' Later Than, Finish No Later Than), at most 5 percent.
    ''' </summary>
    Public Function check_DCMA_HardConst(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
        check_DCMA_HardConst = DCMAIncompleteShare(sKey, sExemptCode, "check_DCMA_HardConst", "Constraint Type", "equals",
            {"Must Start On", "Must Finish On", "Start No Later Than", "Finish No Later Than"}, 5)
    End Function

    ''' <summary>
    ''' DCMA 6: incomplete tasks with more than 44 working days of total float, at most 5 percent.
    ''' </summary>
    Public Function check_DCMA_HighFloat(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
        check_DCMA_HighFloat = DCMAIncompleteShare(sKey, sExemptCode, "check_DCMA_HighFloat", "Total Slack", "is greater than", {"44d"}, 5)
    End Function

    ''' <summary>
    ''' DCMA 7: incomplete tasks with negative total float; the goal is none.
    ''' </summary>
    Public Function check_DCMA_NegFloat(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
        check_DCMA_NegFloat = DCMAIncompleteShare(sKey, sExemptCode, "check_DCMA_NegFloat", "Total Slack", "is less than", {"0"}, 0)
    End Function

    ''' <summary>
    ''' DCMA 8: incomplete tasks with a baseline duration over 44 working days, at most 5 percent.
    ''' </summary>
    Public Function check_DCMA_HighDur(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
        check_DCMA_HighDur = DCMAIncompleteShare(sKey, sExemptCode, "check_DCMA_HighDur", "Baseline Duration", "is greater than", {"44d"}, 5)
    End Function

    ''' <summary>
    ''' DCMA 10: incomplete tasks with no resource assigned; the goal is none.
    ''' </summary>
    Public Function check_DCMA_Resources(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
        check_DCMA_Resources = DCMAIncompleteShare(sKey, sExemptCode, "check_DCMA_Resources", "Resource Names", "equals", {""}, 0)
    End Function

    ''' <summary>
    ''' Counts and tags the tasks not tagged X-NAF (and not exempt) whose sField passes sTest
    ''' against any of aValues, and scores their share of dDcmaDivNAF against dGoal percent, as
    ''' check_DCMA_MissingLogic does. With exemptions on, a second pass counts the exempt tasks that
    ''' would fail into Exempt; otherwise Exempt is -1 (shown as N/A). A goal of 0 reads " = 0".
    ''' </summary>
    Private Function DCMAIncompleteShare(ByVal sKey As String, ByVal sExemptCode As String, ByVal sProc As String,
            ByVal sField As String, ByVal sTest As String, ByVal aValues() As String, ByVal dGoal As Double) As DCMACheck
10:     Dim tTasks As Microsoft.Office.Interop.MSProject.Tasks
20:     Dim iPass As Integer
30:     Dim i As Integer
40:     Try
50:         DCMAIncompleteShare.Exempt = -1
            ' Pass 0 keeps the tasks that are not exempt; pass 1, only with exemptions, the exempt ones.
60:         For iPass = 0 To If(bUseExempt, 1, 0)
70:             objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:=TagFLD, Test:="does Not contain", Value:=DCMAXNAF, ShowSummaryTasks:=False)
80:             If bUseExempt Then
90:                 objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=ExemptFLD, Test:=If(iPass = 0, "does Not contain", "contains"), Value:=sExemptCode, Operation:="And", ShowSummaryTasks:=False)
100:            End If
                ' The first value opens a parenthesized group and the others join it with Or, giving
                ' (not X-NAF and exemption test) and (value 1 or value 2 ...).
110:            For i = 0 To UBound(aValues)
120:                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Parenthesis:=(i = 0), FieldName:="", NewFieldName:=sField, Test:=sTest, Value:=aValues(i), Operation:=If(i = 0, "And", "Or"), ShowSummaryTasks:=False)
130:            Next
140:            SafeFilter(FILTERNAME)
150:            objProject.SelectSheet()
160:            tTasks = objProject.ActiveSelection.Tasks
170:            If iPass = 0 Then
180:                If Not tTasks Is Nothing Then
190:                    DCMAIncompleteShare.Count = tTasks.Count
200:                    InsertCurrentTag(sKey, tTasks, Nothing)
210:                End If
220:            Else
230:                DCMAIncompleteShare.Exempt = 0
240:                If Not tTasks Is Nothing Then DCMAIncompleteShare.Exempt = tTasks.Count
250:            End If
260:        Next
270:        DCMAIncompleteShare.Goal = If(dGoal = 0, " = 0", " <= " & CStr(dGoal))
280:        DCMAIncompleteShare.Denom = CLng(dDcmaDivNAF)
290:        DCMAIncompleteShare.Percentage = DCMAIncompleteShare.Count / dDcmaDivNAF * 100
300:        DCMAIncompleteShare.Score = DCMAIncompleteShare.Percentage <= dGoal
310:    Catch ex As Exception
320:        If Not ex.Data.Contains("Procedure") Then
330:            ex.Data.Add("Procedure", sProc)
340:            ex.Data.Add("ERL", Err.Erl.ToString)
350:        End If
360:        Throw ex
        End Try
    End Function

End Class
