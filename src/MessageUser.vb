' Shows message boxes and file and folder pickers on top of a given form. Each member wraps that
' form's handle in a NativeWindow and passes it as the owner, so the box is modal to that form.
' Both pickers are disposed by Using blocks and return an empty string when the user cancels.
Imports System.Windows.Forms
Module MessageUser
	'Shows the user a runtime error that occured.
	Public Sub ShowRuntimeError(ByRef oParentForm As Form, ByVal sTitle As String, ByVal sProcedure As String, ByVal lLineNum As Long, ByVal lErrNum As Long, ByVal sDesc As String)
		' Wrapping the form's handle gives MessageBox an owner window, which keeps the box above
		' that form.
		Dim iw As NativeWindow = NativeWindow.FromHandle(oParentForm.Handle)
		' The message is built as separate lines joined with vbCrLf. The line and error numbers
		' come from the caller, such as a step counter the caller updates as it goes.
		Dim errorMsgBoxString As String = _
			"The " & sProcedure & " procedure encountered a runtime error. Please close your file without saving and contact OBTEREL with the error information below." & vbCrLf & _
			"Procedure: " & sProcedure & vbCrLf & _
			"Line Number: " & lLineNum & vbCrLf & _
			"Error Number: " & lErrNum & vbCrLf & _
			"Description: " & sDesc
		MessageBox.Show(iw, errorMsgBoxString, sTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub

	'Shows the user an error message.
	Public Sub ShowError(ByRef oParentForm As Form, ByVal sMessage As String, ByVal sTitle As String)
		Dim iw As NativeWindow = NativeWindow.FromHandle(oParentForm.Handle)
		MessageBox.Show(iw, sMessage, sTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub

	'Shows the user an info message.
	Public Sub ShowInfo(ByRef oParentForm As Form, ByVal sMessage As String, ByVal sTitle As String)
		Dim iw As NativeWindow = NativeWindow.FromHandle(oParentForm.Handle)
		MessageBox.Show(iw, sMessage, sTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
	End Sub

	'Shows the user a Yes/No message.
	Public Function GetYesNo(ByRef oParentForm As Form, ByVal sMessage As String, ByVal sTitle As String) As DialogResult
		Dim iw As NativeWindow = NativeWindow.FromHandle(oParentForm.Handle)
		' The result is DialogResult.Yes or DialogResult.No, and the caller decides what to do
		' with it.
		GetYesNo = MessageBox.Show(iw, sMessage, sTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
	End Function

	'Opens a user file dialog.
	Public Function GetUserFile(ByRef oParentForm As Form, ByVal sTitle As String, ByVal sFilter As String, ByVal iFilterIndex As Integer, Optional ByVal sIniDir As String = "") As String
        Dim iw As NativeWindow = NativeWindow.FromHandle(oParentForm.Handle)
        ' Setting an empty string first means a cancelled dialog returns "" and never Nothing.
        GetUserFile = ""
        Using ufdDialog As New Windows.Forms.OpenFileDialog()
            ' The dialog won't accept the name of a file that doesn't exist, so any path it
            ' returns named an existing file when the user chose it.
            ufdDialog.CheckFileExists = True
            ufdDialog.CheckPathExists = True
            ufdDialog.Title = sTitle
            ufdDialog.Filter = sFilter
            ' FilterIndex counts from 1 over the description/pattern pairs in sFilter. For
            ' example, with "Project|*.mpp|All|*.*", a value of 2 selects All.
            ufdDialog.FilterIndex = iFilterIndex
            ufdDialog.InitialDirectory = sIniDir
            If ufdDialog.ShowDialog(iw) = DialogResult.OK Then
                GetUserFile = ufdDialog.FileName
            End If
        End Using
    End Function

	'Opens a user folder dialog.
	Public Function GetUserFolder(ByRef oParentForm As Form, ByVal sFolderDesc As String) As String
		Dim iw As NativeWindow = NativeWindow.FromHandle(oParentForm.Handle)
		' A cancelled folder dialog also returns an empty string.
		GetUserFolder = ""
		Using ffdDialog As New Windows.Forms.FolderBrowserDialog()
			ffdDialog.Description = sFolderDesc
			If ffdDialog.ShowDialog(iw) = DialogResult.OK Then
				GetUserFolder = ffdDialog.SelectedPath
			End If
		End Using
	End Function
End Module
