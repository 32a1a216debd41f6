Public Class frmNavTasks

    Private Const sApp As String = "Other Utilities - Navigate Tasks"

    ''' <summary>
    ''' Held as Object so that SelectBeginning, Find and ActiveCell bind late at run time.
    ''' </summary>
    Private objProject As Object
    Private Sub frmNavTasks_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        AddinModule.CurrentInstance.bNavTaskOpen = False
    End Sub
    Private Sub lvLinks_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvPredecessors.ItemActivate, lvSuccessors.ItemActivate
        ' Each row's Tag holds the Unique ID of the linked task; Enter or a double-click moves to it.
        SelectTaskUID(CType(sender, ListView).SelectedItems(0).Tag)
        ShowTask(objProject.ActiveCell.Task)
    End Sub
    ''' <summary>
    ''' Lists the task's links from TaskDependencies: a link whose To is this task names a
    ''' predecessor, any other link a successor. The lag is shown in the link's own units.
    ''' </summary>
    Private Sub ShowTask(ByVal objTask As Microsoft.Office.Interop.MSProject.Task)
        Dim objDep As Microsoft.Office.Interop.MSProject.TaskDependency
        Dim objOther As Microsoft.Office.Interop.MSProject.Task
        Dim lvItem As ListViewItem
        Const sProcName As String = "ShowTask"
10:
        Try
20:         lvPredecessors.Items.Clear()
30:         lvSuccessors.Items.Clear()
40:         lblTask.Text = ""
50:         If objTask Is Nothing Then Exit Sub

60:         lblTask.Text = objTask.ID & " - " & objTask.Name

70:         For Each objDep In objTask.TaskDependencies
80:             If objDep.To.UniqueID = objTask.UniqueID Then
90:                 objOther = objDep.From
100:                lvItem = lvPredecessors.Items.Add(objOther.ID)
                Else
110:                objOther = objDep.To
120:                lvItem = lvSuccessors.Items.Add(objOther.ID)
                End If
                ' PjTaskLinkType counts FF, FS, SF, SS from 0.
130:            lvItem.SubItems.Add(objOther.Name)
140:            lvItem.SubItems.Add(Choose(objDep.Type + 1, "FF", "FS", "SF", "SS"))
150:            lvItem.SubItems.Add(objProject.DurationFormat(objDep.Lag, objDep.LagType))
160:            lvItem.Tag = objOther.UniqueID
170:        Next

        Catch ex As Exception
180:        MessageUser.ShowRuntimeError(Me, sApp, sProcName, Err.Erl, Err.Number, Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Find searches from the top, so the task is selected when its row is visible. If the active
    ''' cell then holds another task, a filter or collapsed outline hides the row, and the search
    ''' repeats after InitializeProject when the user agrees.
    ''' </summary>
    Private Sub SelectTaskUID(ByVal sUID As String)
        Const sProcName As String = "SelectTaskUID"
10:
        Try
20:         objProject.SelectBeginning()
30:         objProject.Find(Field:="Unique ID", Test:="equals", Value:=sUID, Next:=True, MatchCase:=False)

40:         If objProject.ActiveCell.Task.UniqueID <> sUID Then
50:             If MessageUser.GetYesNo(Me, "The task is currently hidden. Do you want the utility to remove filters and expand outline levels?", sApp) = DialogResult.Yes Then
60:                 AddinModule.CurrentInstance.InitializeProject()
70:                 objProject.SelectBeginning()
80:                 objProject.Find(Field:="Unique ID", Test:="equals", Value:=sUID, Next:=True, MatchCase:=False)
                End If
            End If

        Catch ex As Exception
90:         MessageUser.ShowRuntimeError(Me, sApp, sProcName, Err.Erl, Err.Number, Err.Description)
        End Try
    End Sub
    Private Sub frmNavTasks_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Const sProcName As String = "frmNavTasks_Load"
10:
        Try
20:         AddinModule.CurrentInstance.bNavTaskOpen = True
30:         objProject = AddinModule.CurrentInstance.HostApplication

            'Check for open project here
40:         Dim sActiveWindow As String = objProject.ActiveWindow.Caption

50:         ShowTask(objProject.ActiveCell.Task)

        Catch ex As Runtime.InteropServices.COMException
            'no open schedule
60:         MsgBox("You must have a valid schedule open to use the utilities.", MsgBoxStyle.Critical, sApp)
70:         Me.Close()
        End Try
    End Sub

End Class
