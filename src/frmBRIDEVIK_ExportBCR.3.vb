Imports System.Runtime.InteropServices
Imports MSP = Microsoft.Office.Interop.MSProject


Partial Public Class frmBRIDEVIK_ExportBCR
    Inherits System.Windows.Forms.Form

    Private Const sApp As String = "BRIDEVIK Utilities - Export BCR"
    Private Const EXPDATEFMT As String = "yyyy-MM-dd"
    Private oFilterTasks As MSP.Tasks

    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents dgvIssues As System.Windows.Forms.DataGridView
    Friend WithEvents Col_UID As System.Windows.Forms.DataGridViewLinkColumn

    Private Function EscapeChars(sVal As String) As String
10:
        Try
20:
            EscapeChars = sVal

30:
            'Requote
            If InStr(EscapeChars, """") > 0 Then
40:
                ' Doubles each quote, so a"b becomes a""b.
                EscapeChars = Replace(EscapeChars, """", """""")
50:
            End If

60:
            ' Only CR+LF pairs become a space; a lone CR or LF is kept.
            If InStr(EscapeChars, vbCrLf) > 0 Then
70:
                EscapeChars = Replace(EscapeChars, vbCrLf, " ")
80:
            End If

90:
            ' Any literal occurrence of the date format text is replaced with "NA".
            If InStr(EscapeChars, EXPDATEFMT) > 0 Then
100:
                EscapeChars = Replace(EscapeChars, EXPDATEFMT, "NA")
110:
            End If
120:

        Catch ex As Exception
130:
            ex.Data.Add("Procedure", "EscapeChars")
140:
            ex.Data.Add("ERL", Err.Erl.ToString)
150:
            Throw ex
        End Try
    End Function

    Private Sub frmBRIDEVIK_ExportBCR_Activated(sender As Object, e As System.EventArgs)
        If Me.Width < 600 Then txtBCRNum.Focus()
    End Sub

    Private Sub frmBRIDEVIK_ExportBCR_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs)
        AddinModule.CurrentInstance.bExportBCROpen = False
        ' Releases this form's reference to the Project application.
        If objProject IsNot Nothing Then Marshal.ReleaseComObject(objProject)
        DialogResult = System.Windows.Forms.DialogResult.Abort
    End Sub

    Private Function IsUniqueName(sTaskName As String) As Boolean
10:
        Dim oTask As MSP.Task
20:
30:
        Try
40:
            IsUniqueName = True
50:
            ' Starts at -1 because the task being checked is itself in oFilterTasks, so one match
            ' leaves 0 and the name still counts as unique; a second match makes it 1 and returns
            ' False.
            Dim nCount As Long = -1

60:
            For Each oTask In oFilterTasks
70:
                If oTask IsNot Nothing Then
                    If oTask.Name = sTaskName Then
80:
                        nCount += 1
90:
                    End If
100:
                End If
            Next
110:
            If nCount > 0 Then
120:
                IsUniqueName = False
130:
            End If

140:

        Catch ex As Exception
150:
            ex.Data.Add("Procedure", "IsUniqueName")
160:
            ex.Data.Add("ERL", Err.Erl.ToString)
170:
            Throw ex
        End Try
    End Function

    Private Function IsValidDecimal(Value As Double) As Boolean
10:
        Try
20:
            Dim sVal As String = Value.ToString
30:
            Dim nWhole As Integer = 0
40:
            Dim nDec As Integer = 0
50:
            ' A value with no "." passes if its text is at most 16 characters long.
            If InStr(sVal, ".") = 0 And Len(sVal) <= 16 Then
60:
                Return True
            End If
80:
            ' For example, 123456789012.1234 gives 12 whole and 4 decimal characters and passes,
            ' but 1.23456 fails with 5 decimals; a minus sign counts as a whole character.
            nWhole = (Len(sVal.Split("."c)(0)))
90:
            nDec = (Len(sVal.Split("."c)(1)))
100:
110:
            If nWhole <= 12 And nDec <= 4 Then
120:
                Return True
            End If
140:
            Return False

        Catch ex As System.Exception
170:
            IsValidDecimal = False
180:
            ex.Data.Add("Procedure", "IsValidDecimal")
190:
            ex.Data.Add("ERL", Err.Erl.ToString)
200:
            Throw ex
        End Try
    End Function

    Private Sub frmBRIDEVIK_ExportBCR_Load(sender As Object, e As System.EventArgs)
10:
20:
        Try
30:
            If objProject Is Nothing Then
                objProject = CType(Marshal.GetActiveObject("MSProject.Application"), MSP.Application)
            End If

40:
            ' Reads the active window so that a COMException, like a failed attach, shows the
            ' message and closes the form.
            Dim sPrjTitle As String = objProject.activewindow.caption

50:
            ' The open flag is set only after a successful attach; FormClosing clears it again.
            AddinModule.CurrentInstance.bExportBCROpen = True
60:
            txtBCRNum.Focus()

70:

        Catch comEx As COMException
80:
            MessageUser.ShowError(Me, "You must have a valid schedule open in order to use the utilities.", sApp)
90:
            Me.Close()
100:
        End Try
    End Sub

    Private Sub dgvIssues_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs)
        Dim ColSelected As System.Windows.Forms.DataGridViewColumn = dgvIssues.Columns(e.ColumnIndex)
        If TypeOf (ColSelected) Is System.Windows.Forms.DataGridViewLinkColumn Then
            'If user clicks on the UID column then find the task by the unique ID and select it in the task sheet.
            If (objProject.ActiveWindow.TopPane.View.Screen = MSP.PjViewScreen.pjTaskSheet Or _
                objProject.ActiveWindow.TopPane.View.Screen = MSP.PjViewScreen.pjGantt) Then
                ' RowIndex is -1 for the header row.
                If e.RowIndex <> -1 Then SelectTaskUID(dgvIssues.Rows(e.RowIndex).Cells("Col_UID").Value)
            End If
        End If
    End Sub

    Private Sub SelectTaskUID(sUID As String)
10:
20:
        Dim sTask As MSP.Task
        Try
30:
            Try
40:
                ' This lookup only proves the UID exists; a non-numeric UID also fails in CLng and
                ' gets the same message.
                sTask = objProject.ActiveProject.Tasks.UniqueID(CLng(sUID))
50:

            Catch ex As Exception
60:
                MessageUser.ShowError(Me, "The task UID [" & sUID & "] does not exist in the active project.", sApp)
70:
                Exit Sub
            End Try

90:
            ' Find searches forward from the selection, so it starts at the top of the view to
            ' cover every row.
            objProject.SelectBeginning()
100:
            objProject.Find(Field:="Unique ID", Test:="equals", Value:=sUID, [Next]:=True, MatchCase:=False)
110:
            ' A different active cell means Find did not reach the task, so the user is offered
            ' the retry below.
            If objProject.ActiveCell.Task.UniqueID <> sUID Then
                If MessageUser.GetYesNo(Me, "The task is currently hidden. Do you want the utility to remove filters and expand outline levels?", sApp) = DialogResult.Yes Then
120:
                    AddinModule.CurrentInstance.InitializeProject()
130:
                    objProject.SelectBeginning()
140:
                    objProject.Find(Field:="Unique ID", Test:="equals", Value:=sUID, [Next]:=True, MatchCase:=False)
150:
                End If
160:
            End If
170:

        Catch ex As Exception
180:
            MessageUser.ShowRuntimeError(Me, sApp, _
                                        "SelectTaskUID", _
                                        Err.Erl, _
                                        Err.Number, _
                                        Err.Description)
190:
            Me.Close()
200:
        End Try
    End Sub

    Private Sub SetStat(ByVal Status As String)
10:
        Try
20:
            ' Pending messages are processed and the strip is repainted at once, so the new text
            ' shows while the UI thread stays busy.
            System.Windows.Forms.Application.DoEvents()
30:
            tsslStatus.Text = Status
40:
            StatusStrip.Refresh()
50:

        Catch ex As Exception
60:
            tsslStatus.Text = ""
70:
            ex.Data.Add("Procedure", "SetStat")
80:
            ex.Data.Add("ERL", Err.Erl.ToString)
90:
            Throw ex
        End Try
    End Sub

    Private Structure LogicIssue
        Public ID As Integer
        Public UID As String
        Public Cause As String
        Public Type As String
    End Structure

End Class
