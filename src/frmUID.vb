' Moves Microsoft Project's selection to the task whose unique ID the user types. Load sets the
' add-in's bUIDOpen flag and binds objProject to the host application, warning and closing if no
' schedule window is open. FormClosing clears that flag again. The Run button and the Return key
' both call FindUID, which checks the ID, searches from the start of the view and closes the form
' when the cursor lands on the task.
Imports MSP = Microsoft.Office.Interop.MSProject

Public Class frmUID

    Private Const sApp As String = "Other Utilities - Find UID"

    ''' <summary>
    ''' Late-bound, so SelectBeginning, Find and ActiveCell resolve at run time; Nothing until Load
    ''' assigns it.
    ''' </summary>
    Private objProject As Object
    Private Sub btnRun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRun.Click
        FindUID()
    End Sub
    Private Sub txtUID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUID.KeyDown
        ' Only Return triggers a search; other keys edit the box as usual.
        If e.KeyCode = Keys.Return Then FindUID()
    End Sub
    Private Sub frmUID_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Pairs with Load setting the flag, so it is cleared on every close path, including Load's
        ' own Me.Close.
        AddinModule.CurrentInstance.bUIDOpen = False
        If Not objProject Is Nothing Then
            ' Load assigns objProject before testing the window, so this also applies after a
            ' successful find or the no-schedule warning.
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        End If
    End Sub
    ''' <summary>
    ''' A non-numeric entry or an ID with no task clears the box and keeps the form open. If Find
    ''' leaves the cursor on a different task, the target is filtered out or collapsed, so the user
    ''' may let InitializeProject reset the view before searching again.
    ''' </summary>
    Private Sub FindUID()
36430:  Dim sUID 'As String
36440:  Dim nResponse As MsgBoxResult
36450:  Const sProcName As String = "FindUID"

36460:  Try
36470:      sUID = txtUID.Text

36480:      If IsNumeric(sUID) = True Then

                ' Kept only to run the UniqueID lookup; a failing lookup lands in the inner Catch.
                Dim objTask As MSP.Task

                'Verify the UID passed is a valid one
36490:          Try
36500:              objTask = objProject.ActiveProject.Tasks.UniqueID(CLng(Trim(sUID)))
36510:
                Catch
36520:              MsgBox("Invalid UID", MsgBoxStyle.Critical, sApp)
36530:              txtUID.Focus()
36540:              txtUID.Text = ""
36550:              Exit Sub
                End Try

                'Check to see that the task is not hidden
36570:          objProject.SelectBeginning()

36580:          objProject.Find(Field:="Unique ID", Test:="equals", Value:=sUID, Next:=True, MatchCase:=False)

36590:          If objProject.ActiveCell.Task.UniqueID <> sUID Then
36600:              nResponse = MsgBox("The task is currently hidden. Do you want the utility to remove filters and expand outline levels?", MsgBoxStyle.YesNo, sApp)

36610:              If nResponse = MsgBoxResult.Yes Then
36620:                  AddinModule.CurrentInstance.InitializeProject()

36630:                  objProject.SelectBeginning()

36640:                  objProject.Find(Field:="Unique ID", Test:="equals", Value:=sUID, Next:=True, MatchCase:=False)

36650:                  Me.Close()

36660:
                    End If
36670:
                Else
36680:              Me.Close()
36690:
                End If

36700:
            Else
36710:          MsgBox("Invalid UID", MsgBoxStyle.Critical, sApp)
36720:          txtUID.Focus()
36730:          txtUID.Text = ""
36740:
            End If
36750:
        Catch ex As Exception
36760:      MessageUser.ShowRuntimeError(Me, sApp, sProcName, Erl(), Err.Number, Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' If ActiveWindow throws, Me.Close raises FormClosing, which resets bUIDOpen.
    ''' </summary>
    Private Sub frmUID_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

36780:  Const sProcName As String = "frmFindUID_Load"

36790:  Try
36800:      AddinModule.CurrentInstance.bUIDOpen = True

36810:      If objProject Is Nothing Then
                ' The Project instance that hosts the add-in. With no schedule open, ActiveWindow
                ' below throws COMException, and the Catch turns that into the warning and closes
                ' the form.
                objProject = AddinModule.CurrentInstance.HostApplication
            End If

            'Check for open project here
36820:      Dim sActiveWindow As String = objProject.ActiveWindow.Caption

36830:
        Catch ex As Runtime.InteropServices.COMException
            'no open schedule - there may be another object in memory
36840:      MsgBox("You must have a valid schedule open to use the utilities.", MsgBoxStyle.Critical, sApp)
36850:      Me.Close()
36860:
        End Try
    End Sub

End Class
