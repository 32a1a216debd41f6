' Shows the About dialog: on load it fills the version label, and two link handlers pass a target
' to the shell so the default mail program or browser opens it. Both handlers set a busy cursor,
' start the target, report any exception through MessageUser.ShowRuntimeError under this form's
' title, then restore the cursor in Finally.
Imports System.Windows
Public Class frmAbout

    Private EMAIL As String = "mailto:"
    Private sApp As String = "About BRIDEVIK Utilities"

    Private Sub frmAboutHelp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblVersion.Text = _
            (My.Application.Info.Version.Major.ToString() + "." + _
             My.Application.Info.Version.Minor.ToString() + "." + _
             My.Application.Info.Version.Revision.ToString())
    End Sub

    Private Sub lnklbl_Email_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklbl_Email.LinkClicked
        Const sSource As String = "lnklbl_Email_LinkClicked"
        Dim lStep As Integer = 5800
        Try
            lStep = 5810
            Cursor.Current = Cursors.AppStarting
            lStep = 5820
            ' The mailto prefix makes the shell open a new message to the address shown in the
            ' label.
            System.Diagnostics.Process.Start(EMAIL & lnklbl_Email.Text)
            lStep = 5830
        Catch ex As Exception
            lStep = 5840
            MessageUser.ShowRuntimeError(Me, sApp, sSource, Err.Erl, _
                                         Err.Number, Err.Description)
            lStep = 5850
        Finally
            lStep = 5870
            Cursor.Current = Cursors.Default
            lStep = 5880
        End Try
    End Sub

    Private Sub lnklblWikiHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnklblWikiHelp.Click
        Const sSource As String = "lnklblWikiHelp_Click"
        Dim lStep As Integer = 5890
        Try
            lStep = 5900
            Cursor.Current = Cursors.AppStarting
            lStep = 5910
            ' The help URL comes from the running add-in instance, not from this form.
            System.Diagnostics.Process.Start(AddinModule.CurrentInstance.HELPURL)
            lStep = 5920
        Catch ex As Exception
            lStep = 5930
            MessageUser.ShowRuntimeError(Me, sApp, sSource, Err.Erl, _
                                         Err.Number, Err.Description)
            lStep = 5940
        Finally
            lStep = 5960
            ' Runs whether or not the launch threw, so the busy cursor never stays.
            Cursor.Current = Cursors.Default
            lStep = 5970
        End Try
    End Sub
End Class
