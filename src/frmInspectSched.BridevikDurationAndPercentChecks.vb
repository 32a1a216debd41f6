Imports Microsoft.Office.Interop
Imports MSP = Microsoft.Office.Interop.MSProject


Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form

#Region "Check Items:  Procedures"

    ''' <summary>
    ''' Counts and tags active, non-summary tasks whose Type is not Fixed Duration, and returns the
    ''' count.
    ''' </summary>
    Public Function check_BRIDEVIK_NonFixDurs(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As Long
        Dim lCt As Long
        Dim iMyTasks As MSP.Tasks

10:     ' ~~> You will find the RDL Standards values in the basFunctions module

        ' 3.2.1.1 Verify task durations are set to Fixed Duration
20:     Try
            'Create and apply filter; display only Not Fixed Dur tasks (leaving out summary tasks)
30:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Type", _
                Test:="does not equal", Value:="Fixed Duration", _
                ShowInMenu:=False, ShowSummaryTasks:=False)

40:         If bProj10Pro Then objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", _
                Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)

50:         SafeFilter(FILTERNAME)

            'Select Filtered tasks
60:         objProject.SelectSheet()
70:         iMyTasks = objProject.ActiveSelection.Tasks    'default scope is entire project
80:         If iMyTasks Is Nothing Then
                'no tasks found
            Else
                'Tasks found
90:             lCt = iMyTasks.Count
100:            InsertCurrentTag(sKey, iMyTasks, Nothing)
110:
            End If

120:        SafeFilter("All Tasks")
130:
        Catch ex As Exception
140:        If Not ex.Data.Contains("Procedure") Then       'record stack the first time through only
150:            ex.Data.Add("Procedure", "check_BRIDEVIK_NonFixDurs")
160:            ex.Data.Add("ERL", Err.Erl.ToString)
170:
            End If
180:        Throw ex
        End Try

        ' Zero when the filtered selection held no tasks.
        Return lCt
    End Function

    ''' <summary>
    ''' Elapsed units show in these texts with an "e" (as in 2ed), so any task whose predecessors,
    ''' successors or total slack contain "e" matches. The Actual Finish group is joined with And,
    ''' which limits matches to unfinished tasks.
    ''' </summary>
    Public Function check_BRIDEVIK_ElapsedDurs(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As Long
        Dim lCt As Long
        Dim iMyTasks As MSP.Tasks

10:     ' ~~> You will find the RDL Standards values in the basFunctions module

        '3.4.1.7 Verify no elapsed lag time is used	As per KXP-2962 new field Elapsed_Lag_Days needed
20:     Try
30:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Predecessors", _
                Test:="contains", Value:="e", _
                ShowInMenu:=False, ShowSummaryTasks:=False)
40:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Successors", _
                Test:="contains", Value:="e", Operation:="Or", ShowSummaryTasks:=False)
            '3.4.1.8 Verify no elapsed tasks are used	AE3.4.1.8
50:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Total Slack", _
                Test:="contains", Value:="e", Operation:="Or", ShowSummaryTasks:=False)
            '3.4.1.9 Verify no elapsed features are used	AE3.4.1.9
60:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Actual Finish", _
                Parenthesis:=True, Test:="equals", Value:="NA", _
                Operation:="And", ShowSummaryTasks:=False)
70:         If bProj10Pro Then objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", _
                Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)

80:         SafeFilter(FILTERNAME)

            'Select Filtered tasks
90:         objProject.SelectSheet()
100:        iMyTasks = objProject.ActiveSelection.Tasks    'default scope is entire project
110:        If iMyTasks Is Nothing Then
                'no tasks found
            Else
                'Tasks found
120:            lCt = iMyTasks.Count
130:            InsertCurrentTag(sKey, iMyTasks, Nothing)
140:
            End If

150:        SafeFilter("All Tasks")
160:
        Catch ex As Exception
170:        If Not ex.Data.Contains("Procedure") Then       'record stack the first time through only
180:            ex.Data.Add("Procedure", "check_BRIDEVIK_ElapsedDurs")
190:            ex.Data.Add("ERL", Err.Erl.ToString)
200:
            End If
210:        Throw ex
        End Try

        Return lCt
    End Function

    ''' <summary>
    ''' Flags tasks whose progress disagrees with their actuals. Each Parenthesis:=True opens a new
    ''' group joined by Or, so three cases are matched: percent complete not 0 but no Actual Start;
    ''' percent at or above 100 but no Actual Finish; an Actual Finish but percent not 100.
    ''' </summary>
    Public Function check_BRIDEVIK_InvalidCAMPC(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As Long
        Dim lCt As Long
        Dim iMyTasks As MSP.Tasks

10:     ' ~~> You will find the RDL Standards values in the basFunctions module

20:     Try
            'Create and apply filter; display only in-progress tasks (leaving out summary tasks)
30:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Summary", _
                Test:="equals", Value:="No", _
                ShowInMenu:=False, ShowSummaryTasks:=False)
40:         If bProj10Pro Then objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", _
                Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)

            'Create and apply filter; display only in-progress tasks (leaving out summary tasks)
50:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=PcFLD, _
                Test:="does not equal", Value:="0", _
                Operation:="And", ShowSummaryTasks:=False)

60:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Actual Start", _
                Test:="equals", Value:="NA", _
                Operation:="And", ShowSummaryTasks:=False)

70:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Parenthesis:=True, FieldName:="", NewFieldName:="Actual Finish", _
                Test:="equals", Value:="NA", _
                Operation:="Or", ShowSummaryTasks:=False)
80:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Summary", _
                Test:="equals", Value:="No", _
                Operation:="And", ShowSummaryTasks:=False)
90:         If bProj10Pro Then objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", _
                Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)

100:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=PcFLD, _
                Test:="is greater than or equal to", Value:="100", _
                Operation:="And", ShowSummaryTasks:=False)

110:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Parenthesis:=True, FieldName:="", NewFieldName:="Actual Finish", _
                Test:="does not equal", Value:="NA", _
                Operation:="Or", ShowSummaryTasks:=False)
120:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Summary", _
                Test:="equals", Value:="No", _
                Operation:="And", ShowSummaryTasks:=False)
130:        If bProj10Pro Then objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", _
                Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)

140:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=PcFLD, _
                Test:="does not equal", Value:="100", _
                Operation:="And", ShowSummaryTasks:=False)

150:        SafeFilter(FILTERNAME)

            'Select Filtered tasks
160:        objProject.SelectSheet()
170:        iMyTasks = objProject.ActiveSelection.Tasks    'default scope is entire project
180:        If iMyTasks Is Nothing Then
                'no tasks found
            Else
                'Tasks found
190:            lCt = iMyTasks.Count
200:            Me.InsertCurrentTag(sKey, iMyTasks, Nothing)
210:
            End If

220:        SafeFilter("All Tasks")
230:
        Catch ex As Exception
240:        If Not ex.Data.Contains("Procedure") Then       'record stack the first time through only
250:            ex.Data.Add("Procedure", "check_BRIDEVIK_InvalidCAMPC")
260:            ex.Data.Add("ERL", Err.Erl.ToString)
270:
            End If
280:        Throw ex
        End Try

        Return lCt
    End Function

#End Region

End Class
