' Builds a Project task filter that keeps tasks whose Task Calendar is set and differs from the
' active project's calendar, optionally only active tasks when bProj10Pro is set, applies it, and
' counts and tags the filtered rows. The view is then reset to "All Tasks"; any error gains
' Procedure and ERL data once before being rethrown.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.MSProject
Imports Microsoft.Office.Interop.Excel

Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns how many filtered tasks were found and passes them with sKey to InsertCurrentTag.
    ''' </summary>
    Public Function check_BRIDEVIK_MultiCals(sKey As String, Optional sExemptCode As String = "") As Long
        'Count the tasks that are not on the project calendar and insert their tags

        Dim msTasks As Microsoft.Office.Interop.MSProject.Tasks
        ' Stays 0 when the active selection returns no task collection.
        Dim iCount As Long

        ' Active project's calendar name, used as the filter's second "does not equal" value.
        Dim sBRIDEVIKCal As String

10:
20:
30:
        ' The numbered labels give Err.Erl the last label passed, recorded as ERL.
        Try
40:         sBRIDEVIKCal = objProject.ActiveProject.Calendar.Name

50:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Task Calendar", Test:="does not equal", Value:="None", ShowInMenu:=False, ShowSummaryTasks:=False)

60:         objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Task Calendar", Test:="does not equal", Value:=sBRIDEVIKCal, Operation:="And", ShowSummaryTasks:=False)

70:         If bProj10Pro Then
                'Exclude inactive tasks
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
            End If

80:         SafeFilter(FILTERNAME)

            'Necessary to provide active view filters a visible active selection, to pick up tags
90:         objProject.selectsheet()

100:        msTasks = objProject.ActiveSelection.Tasks

110:        If Not msTasks Is Nothing Then
120:            iCount = msTasks.Count
130:            InsertCurrentTag(sKey, msTasks)
140:
            End If

150:        SafeFilter("All Tasks")
160:
        Catch oException As Exception
170:        If Not oException.Data.Contains("Procedure") Then
                'add a parts number to the exception
180:            oException.Data.Add("Procedure", "check_BRIDEVIK_MultiCals")
190:            oException.Data.Add("ERL", Err.Erl.ToString)
200:
            End If
210:        Throw oException
        End Try

        ' Only reached when no exception is raised.
        Return iCount

    End Function


End Class
