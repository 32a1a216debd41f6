' Shows whether a newer release exists and lets the user open its download link or a help page. On
' load it restores the reminder checkbox from the stored "ShowUpdateReminder" setting, then fills
' an activation object with placement, display and version details and reads its update result. A
' usable result becomes the URL and enables the download button; closing writes the checkbox state
' back to the same setting.
Imports OBTERELActCom64
Imports System.Diagnostics.CodeAnalysis

Public Class frmUpdate
    ''' <summary>
    ''' Load and close both use this section and key, so changing either loses the stored
    ''' preference.
    ''' </summary>
    Private Const IPMSETTINGS_SAVE As String = "SharedFlds_BRIDEVIKUtils"
    Private Const ALLPROFILE As String = "AllProfiles"
    Private Const UtilsAppName As String = "QuasaVia2020"

    Private sApp As String = "BRIDEVIK Utilities Help"
    ''' <summary>
    ''' Written only through URL, and only when CheckForUpdate gets a real address.
    ''' </summary>
    Private sURL As String
    'URL from the website
    Private objActv As Object
    'Activation Object.

    Public Property URL() As String
        Get
            Return sURL
        End Get
        Set(ByVal value As String)
            sURL = value
        End Set
    End Property
    Private Sub frmUpdate_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Dim sSave As String

        ' The load handler treats anything other than Show as unchecked, so only these two strings
        ' matter.
        If Me.chkForUpdates.Checked Then
            sSave = "Show"
        Else
            sSave = "NeverShow"
        End If

        SaveSetting(IPMSETTINGS_SAVE, ALLPROFILE, "ShowUpdateReminder", sSave)
    End Sub
    Private Sub frmUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults to Show when nothing is stored, so the box starts checked on first use.
        If GetSetting(IPMSETTINGS_SAVE, ALLPROFILE, "ShowUpdateReminder", "Show") = "Show" Then
            chkForUpdates.Checked = True
        Else
            chkForUpdates.Checked = False
        End If
        ' Runs during Load, so the button state and message are set before the form appears.
        Call CheckForUpdate()
    End Sub
    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Const THIS_PROC As String = "btnDownload_Click"
37020:

        Try
37030:
            ' In VB an unset string equals "", so this skips both a missing URL and the "Not
            ' Connected" result.
            If URL <> "" And URL <> "Not Connected" Then
37040:
                Cursor.Current = Cursors.AppStarting
37050:

                Process.Start(sURL)
37060:
            End If
37070:
        Catch ex As Exception
37080:
            ShowRuntimeError(Me, sApp, THIS_PROC, Err.Erl, Err.Number, Err.Description)
37090:
        Finally
37100:
            ' Runs even when Process.Start throws, so the cursor is always restored.
            Cursor.Current = Cursors.Default
37110:
        End Try

    End Sub
    Private Sub CheckForUpdate()
        ' This local hides the field; the field changes only through URL below.
        Dim sURL As String
        Const THIS_PROC As String = "CheckForUpdate"
37120:
37130:

        Try
37140:
            objActv = New OBTERELActCom64.ActivationObject

37150:
            ' With a host Top of 100 and Height of 600, this gives 100*20 + 600*10 = 8000.
            objActv.FormTopPosition = (QuasaVia.AddinModule.CurrentInstance.HostApplication.Top * 20) + (QuasaVia.AddinModule.CurrentInstance.HostApplication.Height * 10)
37160:
            objActv.FormLeftPosition = (QuasaVia.AddinModule.CurrentInstance.HostApplication.Left * 20) + (QuasaVia.AddinModule.CurrentInstance.HostApplication.Width * 10)
37170:
            objActv.ApplicationName = UtilsAppName

37180:
            objActv.DisplayName = "BRIDEVIK Utilities"

37190:
            objActv.SupportEmailAddress = "support@obterel.com"

37200:
            objActv.SupportPhoneNumber = "555-010-0100 ext. 14"

37210:
            objActv.VersionNumberRev = My.Application.Info.Version.Revision.ToString()

37220:
            objActv.VersionNumberMinor = My.Application.Info.Version.Minor.ToString()

37230:
            objActv.VersionNumberMajor = My.Application.Info.Version.Major.ToString()

37240:
            objActv.MaxUsesNumber = 30


37250:
            ' Read only after every property above is set; an empty or "Not Connected" reply means
            ' no update.
            sURL = objActv.UpdateAvailable

37260:
            If sURL <> "" And sURL <> "Not Connected" Then
37270:
                URL = sURL

37280:
                btnDownload.Enabled = True

37290:
                txtUpdate.Text = "A new update is available. Please use the button below to download it now."
37300:

            Else
37310:
                btnDownload.Enabled = False

37320:
                txtUpdate.Text = "Your version (" & My.Application.Info.Version.Major & "." & _
                                    My.Application.Info.Version.Minor & "." & _
                                    My.Application.Info.Version.Revision & ") is currently up to date."

37330:
            End If

37340:
            ' Reached only on success; if an exception occurs, the field keeps its reference.
            objActv = Nothing

37350:
        Catch ex As Exception
37360:
            ShowRuntimeError(Me, sApp, THIS_PROC, Err.Erl, Err.Number, Err.Description)
37370:
        End Try
    End Sub
    Private Sub lnklblWikiHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnklblWikiHelp.Click
        Const THIS_PROC As String = "lnklblWikiHelp_Click"
37380:

        Try
37390:
            Cursor.Current = Cursors.AppStarting

37400:
            Process.Start(AddinModule.CurrentInstance.HELPURL)
37410:

        Catch ex As Exception
37420:
            ShowRuntimeError(Me, sApp, THIS_PROC, Err.Erl, Err.Number, Err.Description)
37430:

        Finally
37450:
            Cursor.Current = Cursors.Default

37460:
        End Try

    End Sub
End Class
