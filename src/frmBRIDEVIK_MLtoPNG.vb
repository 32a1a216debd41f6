Imports System.IO
Imports Microsoft.Win32

Public Class frmBRIDEVIK_MLtoPNG

#Region "Constants"
    ''' <summary>
    ''' GetFiles matches any extension beginning with "ml", so files of other types with such
    ''' extensions are listed too.
    ''' </summary>
    Private Const MLKEY As String = "*.ml*"                                 'Our glob to find Milestones Pro files
    Private Const sApp As String = "BRIDEVIK Utilities - Export Milestones Professional Files to PNG"
    ''' <summary>
    ''' SaveSetting/GetSetting store under this app name with the profile tag as the section. Each
    ''' profile therefore keeps its own folders and subfolder choice.
    ''' </summary>
    Private Const IPMSETTINGS_SAVE As String = "SharedFlds_BRIDEVIKUtils"        'The AppName to be used when saving variables to Default Profile in Milestones Pro's user settings

    'Milestones Pro seems to save things at 5 times the dimensions they are displayed at in MS Project. 3.5 represents
    'a slight loss in scale that provides a nice balance. This may change in the future depending on feedback received.
    Private Const IMAGE_SCALE_FACTOR As Double = 3.5
#End Region

#Region "Global Variables"
    ''' <summary>
    ''' Set to the last matching extension key found, to "NA", or to "TOO OLD" by isMilesInstalled.
    ''' </summary>
    Private sMilesVersion As String = ""    'This holds the version level of Miles Pro
    ''' <summary>
    ''' Set by PopulateDGV and reset at the start of each search, so the warning covers only the
    ''' latest search.
    ''' </summary>
    Private bErrFindFiles As Boolean = False    'If we are denied access to a folder, set to true
    ''' <summary>
    ''' Checked at each folder PopulateDGV enters. The file listing of the current folder finishes
    ''' before a stop takes effect.
    ''' </summary>
    Private bContinueSearch As Boolean = True 'If we hit stop during our search, set to false 
#End Region

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#Region "Form-specific Events and Procedures"

    ''' <summary>
    ''' Requires an existing export folder and a non-empty grid. Only rows with Col_Select checked
    ''' are exported. Missing or unopenable files are skipped with a message and the loop continues.
    ''' </summary>
    Private Sub btnSaveFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveFiles.Click
58930:  Dim vMlTemplt = Nothing     'The template file we open to export
58940:  Dim sFilePath As String     'Full path of file we're processing
58950:  Dim sSaveFlName As String   'Full export file path/name
58960:  Dim drDgv As DataGridViewRow
58970:  Dim sSaveLoc As String
58980:  Dim iNumPgs As Integer = 0
58990:  Dim iCurrPg As Integer = 0
59000:
        ' Any error not handled inside the loop is reported with Err.Erl, the last labelled
        ' statement reached, and then the form closes. That is why this path never re-enables the
        ' buttons disabled below.
        Try
59010:      If Not Directory.Exists(txtExportLoc.Text) Then
59020:          MsgBox("The export location does not exist. Please ensure it is a valid path, or contact Contoso for assistance.", CType(MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MsgBoxStyle), sApp)
59030:          Exit Sub
            End If

59050:      If dgvFoundFiles.Rows.Count = 0 Then
59060:          MsgBox("You must use the 'Find Milestone Pro Files' button to locate files, and then select the files to export.", CType(MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MsgBoxStyle), sApp)
59070:          Exit Sub
            End If

            'Disable all of our action buttons
59090:      btnImpBrowse.Enabled = False
59100:      btnExpBrowse.Enabled = False
59110:      chkSelectAll.Enabled = False
59120:      chkSearchSubs.Enabled = False
59130:      btnStop.Enabled = False
59140:      btnSearch.Enabled = False

59150:      sSaveLoc = txtExportLoc.Text    'Pull this here. All files go to the same location, so there's no need to check this many times
59160:      For Each drDgv In dgvFoundFiles.Rows
59170:          If Not drDgv.Cells("Col_Select").Value Then
59180:              Continue For   'Not selected for export
                End If

                'Build the full file path from the columns in our DGV
59200:          sFilePath = Path.Combine(CStr(drDgv.Cells("Col_Folder").Value), CStr(drDgv.Cells("Col_Name").Value))
59210:          SetStat("Exporting file [" & Path.GetFileName(sFilePath) & "]...")
59220:          If Not File.Exists(sFilePath) Then
59230:              MsgBox("The file [" & sFilePath & "] no longer exists. This file will be skipped.", CType(MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MsgBoxStyle), sApp)
59240:              Continue For    'If this file no longer exists, skip it and move on
                End If

59260:          'Open the file as a template
                ' GetObject opens the file through whatever COM server is registered for its
                ' extension. Any failure here skips only this row, so one bad file does not stop
                ' the rest of the batch.
                Try
59270:              vMlTemplt = GetObject(sFilePath)
59280:
                Catch ex As Exception
59290:              MsgBox("The file [" & sFilePath & "] was not recognized as a Milestones Professional file. Please ensure you have Milestones Professional installed and that this file is valid. The file will be skipped; please contact Contoso for assistance.", CType(MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MsgBoxStyle), sApp)
59300:              Continue For
                End Try

                'Put Miles in the correct state to export the way we want
59320:          vMlTemplt.SetInternetPublishingOptions(2, "", 1, 1, 1, 1, "", 70, 3, 1, 1, 1, 1, IMAGE_SCALE_FACTOR, 1, 1)

                'Set our number of pages before looping through our pages
59330:          iNumPgs = vMlTemplt.GetNumberOfPages()
59340:          For iCurrPg = 1 To iNumPgs
59350:              SetStat("Exporting file [" & Path.GetFileName(sFilePath) & "]; Page " & iCurrPg & " of " & iNumPgs)
59360:              vMlTemplt.SetCurrentPage(iCurrPg)
                    ' A file of several pages gives one image per page: Alpha.mlx gives Alpha_1.PNG, Alpha_2.PNG...
59370:              sSaveFlName = Path.Combine(sSaveLoc, Replace(Path.GetFileName(sFilePath), Path.GetExtension(sFilePath), If(iNumPgs > 1, "_" & iCurrPg, "") & ".PNG"))
59380:              Try
59390:                  vMlTemplt.SaveBitmap(sSaveFlName)
59400:
                    Catch ex As Exception
59410:                  MsgBox("Milestones Professional could not save the file [" & sSaveFlName & "] as a PNG image. This file will be skipped; please contact Contoso for assistance.", CType(MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MsgBoxStyle), sApp)
59420:                  vMlTemplt.Close("NoSave")     'Yes, we saved it to Temp first, so we need to Close this or it will be impossible to open again later versions of Miles Pro appear to be really buggy
59430:                  Exit For    'Get out of this and skip the file
                    End Try
59450:
                Next iCurrPg

                ' A page that could not be saved has closed the file already and left the loop early.
59460:          If iCurrPg > iNumPgs Then vMlTemplt.Close("NoSave")     'Yes, we saved it to Temp first, so we need to Close this or it will be impossible to open again later versions of Miles Pro appear to be really buggy
59470:
            Next drDgv

59480:      If Not vMlTemplt Is Nothing Then
59490:          vMlTemplt = Nothing
59500:
            End If

            'Re-enable all of our action buttons
59510:      btnImpBrowse.Enabled = True
59520:      btnExpBrowse.Enabled = True
59530:      chkSelectAll.Enabled = True
59540:      chkSearchSubs.Enabled = True
59550:      btnStop.Enabled = True
59560:      btnSearch.Enabled = True

59570:      SetStat("")

59580:      MsgBox("Export process complete!", CType(MsgBoxStyle.OkOnly + MsgBoxStyle.Information, MsgBoxStyle), sApp)
59590:
        Catch ex As Exception
59600:      DisplayUnknownError("btnSaveFiles_Click", Err.Erl, Err.Number, ex.Message)
59610:      Me.Close()
59620:
        End Try
    End Sub

    Private Sub btnImpBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImpBrowse.Click
        txtImportLoc.Text = MessageUser.GetUserFolder(Me, "Please select the Import folder")
        ' Saved right away under the same key Load reads back for this profile.
        SaveSetting(IPMSETTINGS_SAVE, AddinModule.CurrentInstance.GetProfileTag, "ImportLoc", txtImportLoc.Text)
    End Sub

    Private Sub btnExpBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpBrowse.Click
        txtExportLoc.Text = MessageUser.GetUserFolder(Me, "Please select the Export folder")
        ' Saved right away under the same key Load reads back for this profile.
        SaveSetting(IPMSETTINGS_SAVE, AddinModule.CurrentInstance.GetProfileTag, "ExportLoc", txtExportLoc.Text)
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
59670:
        ' The Finally runs on every exit, including both Exit Sub statements, so the buttons are
        ' always restored after a search. A PopulateDGV error carries its own Procedure and ERL in
        ' ex.Data, so the message names where it arose rather than this handler.
        Try
59680:      SetButtons(False)
59690:      bContinueSearch = True
59700:      bErrFindFiles = False
59710:      dgvFoundFiles.Rows.Clear()
59720:      SaveSetting(IPMSETTINGS_SAVE, AddinModule.CurrentInstance.GetProfileTag, "SearchSubDirs", chkSearchSubs.Checked.ToString())
59730:      PopulateDGV(txtImportLoc.Text)
59740:      If dgvFoundFiles.Rows.Count > 0 Then
59750:          chkSelectAll.Enabled = True
59760:
            End If
59770:      If bErrFindFiles Then
59780:          MsgBox("The process was denied access to one of the directories searched. If you do not see all of your files listed, please try moving them to a different folder or contact Contoso for assistance.", MsgBoxStyle.Exclamation, sApp)
59790:
            End If
59800:      SetStat("")
59810:      Exit Sub
        Catch ex As Exception
59820:      If ex.Data.Contains("Procedure") Then
59830:          DisplayUnknownError(CStr(ex.Data.Item("Procedure")), CLng(ex.Data.Item("ERL")), Err.Number, ex.Message)
59840:
            Else
59850:          DisplayUnknownError("btnFindFiles_Click", Err.Erl, Err.Number, ex.Message)
59860:
            End If
59870:      Exit Sub
        Finally
59880:      SetButtons(True)
59890:
        End Try
    End Sub
#End Region

#Region "Procedures"

    ''' <summary>
    ''' Recursive. sDirectory is the folder for this level only. An UnauthorizedAccessException
    ''' abandons the rest of this folder and its subfolders but lets the caller carry on with its
    ''' siblings. Any other exception is tagged once with Procedure and ERL and rethrown up every
    ''' level. The Contains check keeps the outer levels from overwriting the innermost tag, and
    ''' Data.Add would throw on a duplicate key. Size is bytes divided by 1000, rounded to one
    ''' place, so 1536 bytes shows as "1.5 KB".
    ''' </summary>
    Private Sub PopulateDGV(ByVal sDirectory As String)
59900:  Dim sDir As String = txtImportLoc.Text
        Dim IOImportFld As DirectoryInfo
        Dim iRow As Integer
        Dim drDgv As DataGridViewRow

        'Set up a Directory Info to hold the directory to search
59910:  IOImportFld = New DirectoryInfo(sDirectory)

59920:  'This iterates through the import directory and subdirectories, using recursion to eat slices out of our pie.
        'Recursion for file searches isn't really *ideal* but it works for this purpose. Hopefully...

59930:  ' Load File Info records with Milestones Pro files in the current directory.
59940:
        ' DoEvents here lets a Stop click clear bContinueSearch between folders. Rows already
        ' added stay in the grid.
        Try
59950:      Application.DoEvents()
59960:      If IOImportFld.Exists And bContinueSearch Then
59970:          SetStat("Searching for files in " & IOImportFld.FullName & " ...")
59980:          For Each fiCurr As FileInfo In IOImportFld.GetFiles(MLKEY, SearchOption.TopDirectoryOnly)
59990:              iRow = dgvFoundFiles.Rows.Add
60000:              drDgv = dgvFoundFiles.Rows(iRow)
60010:              drDgv.Cells("Col_Select").Value = True
60020:              drDgv.Cells("Col_Name").Value = fiCurr.Name
60030:              drDgv.Cells("Col_Folder").Value = fiCurr.DirectoryName
60040:              drDgv.Cells("Col_DateMod").Value = fiCurr.LastWriteTime
60050:              drDgv.Cells("Col_Size").Value = Math.Round(New Decimal(fiCurr.Length / 1000), 1, MidpointRounding.AwayFromZero) & " KB"
60060:
                Next fiCurr
60070:
            End If
60080:      If chkSearchSubs.Checked And bContinueSearch And IOImportFld.Exists Then
                ' Now do the same iteration on each subfolder.
60090:          For Each sDirSub As String In Directory.GetDirectories(sDirectory)
60100:              PopulateDGV(sDirSub)
60110:
                Next sDirSub
60120:
            End If
60130:      Exit Sub
        Catch ex As UnauthorizedAccessException
60140:      bErrFindFiles = True
60150:      Exit Sub
        Catch ex As Exception
60160:      If Not ex.Data.Contains("Procedure") Then
60170:          ex.Data.Add("Procedure", "PopulateDGV")
60180:          ex.Data.Add("ERL", Err.Erl)
60190:
            End If
60200:      Throw ex
        End Try
    End Sub

    Private Sub DisplayUnknownError(ByVal sProcedure As String, ByVal lLineNum As Long, ByVal lErrNum As Long, ByVal sDesc As String)
        MsgBox("The " & sProcedure & " procedure encountered a runtime error. Please contact Contoso with the error information below." & vbNewLine & _
               "Procedure: " & sProcedure & vbNewLine & _
               "Line Number: " & lLineNum & vbNewLine & _
               "Error Number: " & lErrNum & vbNewLine & _
               "Description: " & sDesc, CType(MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, MsgBoxStyle), sApp)
    End Sub

    ''' <summary>
    ''' The older registry locations are read only when this profile has no saved ImportLoc. The
    ''' three Options keys are tried in order and the first found wins. SearchSubDirs was written
    ''' with Boolean.ToString, so CBool parses "True"/"False" back.
    ''' </summary>
    Private Sub frmMLtoPNG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
60230:  Dim sCpPath As String
60240:  Dim sCpProf As String
60250:  Dim rgkCpKey As RegistryKey
60260:  Dim sCpVersion As String = ""
60270:  Dim sConSetting As String

        Try
            'Grab our last-used search directory
60280:      sCpPath = GetSetting(IPMSETTINGS_SAVE, AddinModule.CurrentInstance.GetProfileTag, "ImportLoc", "")
60290:      If sCpPath = "" Then
                'If it didn't return anything for this profile, check if this is an upgrade from a previous version
60300:          rgkCpKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\OPDEC\CriticalPath\Options", False)
60310:          If rgkCpKey Is Nothing Then
60320:              rgkCpKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\OPDEC\CriticalPath2013\Options", False)
60330:              If rgkCpKey Is Nothing Then
60340:                  rgkCpKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\OPDEC\CriticalPath2011\Options", False)
60350:                  If Not rgkCpKey Is Nothing Then
60360:                      sCpVersion = "CriticalPath2011"
60370:                      sCpProf = rgkCpKey.GetValue("DefaultProfile")
60380:                      rgkCpKey.Close()
60390:                      rgkCpKey = Nothing
60400:
                        End If
60410:
                    Else
60420:                  sCpVersion = "CriticalPath2013"
60430:                  sCpProf = rgkCpKey.GetValue("DefaultProfile")
60440:
                    End If
60450:
                Else
60460:              sCpVersion = "CriticalPath"
60470:              sCpProf = rgkCpKey.GetValue("DefaultProfile")
60480:
                End If
                If Not rgkCpKey Is Nothing Then rgkCpKey.Close()
60490:          rgkCpKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\OPDEC\" & sCpVersion & "\Profiles\" & sCpProf)
60500:          If rgkCpKey Is Nothing Then
60510:              txtImportLoc.Text = "Select the folder you would like to save the images to"
60520:
                Else
60530:              txtImportLoc.Text = rgkCpKey.GetValue("fldSaveLoc")
                    rgkCpKey.Close()
60540:
                End If
60550:
            Else
60560:          txtImportLoc.Text = sCpPath
60570:
            End If

            'Grab our last-used Export Location
60580:      sConSetting = GetSetting(IPMSETTINGS_SAVE, AddinModule.CurrentInstance.GetProfileTag, "ExportLoc", "Select the folder you would like to save your files to")
60590:      txtExportLoc.Text = sConSetting

            'Grab whether or not to check SubDirs
60600:      sConSetting = GetSetting(IPMSETTINGS_SAVE, AddinModule.CurrentInstance.GetProfileTag, "SearchSubDirs", "False")
60610:      chkSearchSubs.Checked = CBool(sConSetting)

60620:      chkSelectAll.Checked = True 'Start by default checking all files

            'Lastly, check if we have Milestones installed - if not, put up a warning
60630:      If Not isMilesInstalled() Then
60640:          MsgBox("We were unable to detect an installed version of Milestones Professional on your computer. The utility may not work as expected.", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, MsgBoxStyle), sApp)
60650:
            End If
60660:
        Catch ex As Exception
60670:      DisplayUnknownError("Form Load", Err.Erl, Err.Number, ex.Message)
60680:
        End Try
    End Sub

    ''' <summary>
    ''' DoEvents runs before the update so Stop clicks get through during long loops. Refresh
    ''' repaints at once because those loops block normal painting.
    ''' </summary>
    Private Sub SetStat(ByVal sVal As String)
60690:
        Try
60700:      Application.DoEvents()
60710:      tsslStatus.Text = sVal
60720:      StatusStrip.Refresh()
60730:
        Catch ex As ArgumentException
60740:      tsslStatus.Text = ""
60750:
        End Try
    End Sub

    ''' <summary>
    ''' Stop is always the opposite of the rest. chkSelectAll is left alone; the search enables it
    ''' only when rows were found.
    ''' </summary>
    Private Sub SetButtons(ByVal bEnabled As Boolean)
        'Enable everything else except the "Stop" button
        btnStop.Enabled = Not bEnabled
        btnSearch.Enabled = bEnabled
        btnExpBrowse.Enabled = bEnabled
        btnImpBrowse.Enabled = bEnabled
        btnSaveFiles.Enabled = bEnabled
        chkSearchSubs.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Only raises the flag. The running search notices it the next time PopulateDGV checks
    ''' bContinueSearch.
    ''' </summary>
    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        bContinueSearch = False
        btnStop.Enabled = False
        Application.DoEvents() ' force processing.
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' This also fires when Load sets Checked. The grid is empty then, so nothing changes;
    ''' PopulateDGV adds rows already checked.
    ''' </summary>
    Private Sub chkSelectAll_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckStateChanged
        'Quick sub to select/deselect all of the checkboxes in our DGV at once
        Dim drDgv As DataGridViewRow
        If dgvFoundFiles.Rows.Count > 0 Then
            For Each drDgv In dgvFoundFiles.Rows
                drDgv.Cells("Col_Select").Value = chkSelectAll.Checked
            Next drDgv
        End If
    End Sub

    ''' <summary>
    ''' The grid's EditMode is EditProgrammatically, so a checkbox changes only through this handler
    ''' or chkSelectAll.
    ''' </summary>
    Private Sub dgvFoundFiles_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFoundFiles.CellClick
        'This allows one to click in any cell in a row of the DataGridView in order to select the checkbox
        If TypeOf dgvFoundFiles.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn AndAlso e.RowIndex >= 0 Then
            ' Only clicks on a checkbox column toggle. Header clicks have RowIndex -1 and are
            ' ignored.
            dgvFoundFiles.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Not dgvFoundFiles.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when a "Milestones" class key and at least one listed extension key both
    ''' exist under HKLM\Software\Classes. With "Milestones" but no extension, it reports "TOO OLD".
    ''' With an extension but no "Milestones", it returns False yet sMilesVersion keeps that
    ''' extension.
    ''' </summary>
    Private Function isMilesInstalled() As Boolean
        Dim rkClassRoot As RegistryKey
        Dim sCurSubKey As String

        ' Opened read-only; only subkey names are read.
        rkClassRoot = Registry.LocalMachine.OpenSubKey("Software\Classes")

        'Let's just assume a Miles Pro install *won't* change the default
        isMilesInstalled = False

        sMilesVersion = "NA"

        For Each sCurSubKey In rkClassRoot.GetSubKeyNames
            'if this key is "Milestones", we *may* have it installed
            If sCurSubKey.ToLower = "milestones" Then isMilesInstalled = True
            'check to see if it is one of files we check for
            Select Case sCurSubKey.ToLower
                Case ".mlj", ".mlh", ".mlg", ".mlf", ".mle", ".mld", ".mlb"
                    ' When several match, the last one in enumeration order wins.
                    sMilesVersion = sCurSubKey.ToLower
            End Select
        Next sCurSubKey

        'This will indicate if we didn't get any hits. Either it's an old version or not installed
        'I'm assuming at this point that new header files won't be required for each version.
        If isMilesInstalled And sMilesVersion = "NA" Then
            isMilesInstalled = False
            sMilesVersion = "TOO OLD"
        End If
    End Function
#End Region

End Class
