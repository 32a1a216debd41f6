''' <summary>
''' Import/export dialog for schedule status. The exports and the import collect LogicIssue
''' entries, list them in the grid and keep the form open when any are found.
''' </summary>
Public Class frmBRIDEVIK_Status
    ''' <summary>
    ''' Serves both as the caption of every message box the form shows and as the application name
    ''' under which GetSetting and SaveSetting keep the ckSetPhyPC and cbExpFormat choices in the
    ''' Options section, so changing this text leaves earlier saved choices behind and the defaults
    ''' come back.
    ''' </summary>
    Private Const sApp As String = "BRIDEVIK Utilites - Import/Export Status"
    ''' <summary>
    ''' Taken from the host in Load.
    ''' </summary>
    Private objProject As Object

    ''' <summary>
    ''' One problem found by an import or export run. Runs collect these in an array that stays
    ''' Nothing until the first AddIssue, and PopulateIssues sorts them by UID and fills one grid
    ''' row per entry.
    ''' </summary>
    Private Structure LogicIssue
        ''' <summary>
        ''' Sort key and grid value; import rows whose UID cell is not a number are stored as 0, so
        ''' they sort ahead of every positive UID in the grid.
        ''' </summary>
        Public UID As Long
        ''' <summary>
        ''' Either ISSUETASK or ISSUEMILE, shown in the grid's colType column.
        ''' </summary>
        Public Type As String
        ''' <summary>
        ''' Message shown in colError; for an import row it is every problem of that row joined into
        ''' one text.
        ''' </summary>
        Public Cause As String
    End Structure

    ''' <summary>
    ''' Application name under which the settings profile keeps the field choices; CheckSettings
    ''' reads the cbWorkPackage, cbEVT, cbMileWgt, cbMileID, cbCAMPC and cbCONTGRPING keys from the
    ''' section named by the current profile tag.
    ''' </summary>
    Private Const IPMSETTINGS_SAVE As String = "SharedFlds_BRIDEVIKUtils"
    ''' <summary>
    ''' Pipe-separated list of accepted earned value techniques. Both exports wrap the list and the
    ''' tested value in pipes before InStr, so only whole entries match: 'PC' becomes '|PC|' and is
    ''' found, while 'P' becomes '|P|' and is not, although P occurs inside PP and PC. A blank EVT
    ''' is never rejected by this test.
    ''' </summary>
    Private Const AllowedEVTS As String = "PP|0/100|25/75|40/60|50/50|PC|LOE|MW|BE|AE|MWPC"
    ''' <summary>
    ''' Type text for issues tied to a task, used by the import and both exports.
    ''' </summary>
    Private Const ISSUETASK As String = "Task"
    ''' <summary>
    ''' Type text used only by the milestone checks of ExportStatus_BRIDEVIK.
    ''' </summary>
    Private Const ISSUEMILE As String = "Milestone"

    ''' <summary>
    ''' One-based worksheet column numbers read by ImportStatus. Columns 1 to 7 are input: UID, CAM
    ''' % Complete, forecast start, forecast finish, actual start, actual finish and duration.
    ''' </summary>
    Private Const iUIDCol As Integer = 1
    ''' <summary>
    ''' A numeric value is written to the CAM field as text and, when ckSetPhyPC is checked, also to
    ''' Physical % Complete through CInt, which rounds halves to even, so 40.5 becomes 40 while 41.5
    ''' becomes 42.
    ''' </summary>
    Private Const iCAMPCCol As Integer = 2
    ''' <summary>
    ''' The four date columns go through SetTaskDate; an empty cell leaves the task's date as it is.
    ''' </summary>
    Private Const iFSCol As Integer = 3
    Private Const iFFCol As Integer = 4
    Private Const iASCol As Integer = 5
    Private Const iAFCol As Integer = 6
    ''' <summary>
    ''' Duration text must contain a digit, must not use an elapsed unit and must be accepted by the
    ''' project's DurationValue.
    ''' </summary>
    Private Const iDurCol As Integer = 7
    ''' <summary>
    ''' Receives the trimmed issue text for every row, an empty text included, so text left there by
    ''' an earlier import of the same workbook is cleared on rows that now pass.
    ''' </summary>
    Private Const iIssueCol As Integer = 8

    ''' <summary>
    ''' Result columns 9 to 15 mirror input columns 1 to 7 eight places to the right and hold the
    ''' values the task has after the import; they are written only when the UID was found, so a row
    ''' with an unknown UID keeps whatever those cells held before.
    ''' </summary>
    Private Const iUIDResCol As Integer = 9
    Private Const iCAMPCResCol As Integer = 10
    Private Const iFSResCol As Integer = 11
    Private Const iFFResCol As Integer = 12
    Private Const iASResCol As Integer = 13
    Private Const iAFResCol As Integer = 14
    Private Const iDurResCol As Integer = 15

    ''' <summary>
    ''' Row 1 is the header; ImportStatus reads from row 2 and stops at the first row whose UID cell
    ''' is empty after trimming.
    ''' </summary>
    Private Const iStartRow As Integer = 2

    ''' <summary>
    ''' Work package field name, the first word of the cbWorkPackage setting; the BRIDEVIK export
    ''' skips tasks where it is blank, and the MPM export takes the text after its last hyphen as
    ''' the base of the milestone names.
    ''' </summary>
    Private sWorkPackageFld As String
    ''' <summary>
    ''' EVT field from cbEVT; its value chooses between start/stop rows and milestone rows and must
    ''' be in AllowedEVTS when not blank.
    ''' </summary>
    Private sEVTFld As String
    ''' <summary>
    ''' Milestone ID field from cbMileID; the BRIDEVIK export treats blank or "0" as not a
    ''' milestone, while the MPM export stops on any value that is not numeric, blank included, and
    ''' treats 0 as no milestone.
    ''' </summary>
    Private sMileIDFld As String
    ''' <summary>
    ''' CAM % Complete field from cbCAMPC; the import writes it and both exports require it to be
    ''' numeric.
    ''' </summary>
    Private sCAMPCFld As String
    ''' <summary>
    ''' Milestone weight field from cbMileWgt, read only by the BRIDEVIK export, which flags a
    ''' milestone whose weight is "0" or blank.
    ''' </summary>
    Private sMileWgtFld As String
    ''' <summary>
    ''' Contract grouping field from cbCONTGRPING, or "NA" when the profile stores "Not Applicable";
    ''' spaces in its values become underscores before they are used in file names.
    ''' </summary>
    Private sCONTGRPINGFld As String
    ''' <summary>
    ''' Reset by btnRun_Click to "NA", with its constant to -1, at the start of every run.
    ''' </summary>
    Private sNWMilestoneFld As String

    ''' <summary>
    ''' Field constants resolved from the names above by btnRun_Click on every run, after
    ''' CheckSettings has refreshed the names; GetField and SetField in the import and both exports
    ''' use these, so the run methods must not be called before that step.
    ''' </summary>
    Private lWorkPackageFld As Long
    Private lEVTFld As Long
    Private lMileIDFld As Long
    ''' <summary>
    ''' ImportStatus writes CAM % Complete through SetField as text and reads it back with GetField
    ''' for its result column.
    ''' </summary>
    Private lCAMPCFld As Long
    Private lMileWgtFld As Long
    ''' <summary>
    ''' -1 when the contract grouping is Not Applicable; both exports then write one file per output
    ''' kind instead of one per contract code, and skip their empty-code checks.
    ''' </summary>
    Private lCONTGRPINGFld As Long
    Private lNWMilestoneFld As Long

    ''' <summary>
    ''' Prompt of the file dialog ImportStatus opens; an empty path from that dialog ends the import
    ''' before Excel is started.
    ''' </summary>
    Private Const sOpenPrompt As String = "Please select the Excel status file"
    ''' <summary>
    ''' Set True by a run that found issues so btnRun_Click keeps the form open with the grid;
    ''' reset to False before each run.
    ''' </summary>
    Private bDontClose As Boolean
    ''' <summary>
    ''' Holds the mode, "STATUS IMPORT" or "STATUS EXPORT", compared exactly in Load and
    ''' btnRun_Click. Any other text leaves the designer captions in place, and a click then runs
    ''' neither branch and closes the form because bDontClose stays False.
    ''' </summary>
    Private sBRIDEVIKStatusSwitch As String

    ''' <summary>
    ''' Set by whoever shows the form, before Load reads the backing field to pick captions and
    ''' visible controls; btnRun_Click writes the same value back.
    ''' </summary>
    Public Property StatusSwitch() As String
        Get
            Return sBRIDEVIKStatusSwitch
        End Get
        Set(ByVal Value As String)
            sBRIDEVIKStatusSwitch = Value
        End Set
    End Property
    ''' <summary>
    ''' Takes the Project instance that hosts the add-in; a COMException shows the open-schedule
    ''' message and closes the form. The mode comes from StatusSwitch, so it must be set before the
    ''' form loads. The checkbox setting is stored as text and converted to Boolean, with an empty
    ''' value meaning unchecked. The format index defaults to 1, which is "BRIDEVIK" given the designer item order MPM,
    ''' BRIDEVIK, and btnRun_Click relies on that same order.
    ''' </summary>
    Private Sub frmBRIDEVIK_Status_Load(sender As Object, e As EventArgs) Handles Me.Load
10:     Dim sSetting As String
20:     Const sProcName As String = "frmBRIDEVIK_Status_Load"

30:     Try
40:         If objProject Is Nothing Then
                ' The Project instance that hosts the add-in, stored in an Object field, so every
                ' later member call is late-bound and a wrong member name only fails at run time.
                objProject = AddinModule.CurrentInstance.HostApplication
            End If

50:         Dim sCaption As String = CStr(objProject.ActiveWindow.Caption)

60:         If sBRIDEVIKStatusSwitch = "STATUS IMPORT" Then
70:             Me.Text = "Import Status"
80:             btnRun.Text = "Import Status"
90:             ckSetPhyPC.Visible = True
100:            cbExpFormat.Visible = False
110:            lblExpFmt.Visible = False
120:        ElseIf sBRIDEVIKStatusSwitch = "STATUS EXPORT" Then
130:            Me.Text = "Export Status"
140:            btnRun.Text = "Export Status"
150:            ckSetPhyPC.Visible = False
160:            cbExpFormat.Visible = True
170:            lblExpFmt.Visible = True
180:        End If

190:        sSetting = GetSetting(sApp, "Options", "ckSetPhyPC", "")

200:        If sSetting <> "" Then
210:            ckSetPhyPC.Checked = sSetting
220:        Else
230:            ckSetPhyPC.Checked = False
240:        End If

250:        cbExpFormat.SelectedIndex = GetSetting(sApp, "Options", "cbExpFormat", 1)

260:    Catch ex As System.Runtime.InteropServices.COMException
270:        ShowError(Me, "You must have a valid schedule open to use the utilities.", sApp)
280:        Me.Close()
290:    Catch ex As Exception
300:        ShowRuntimeError(Me, sApp, sProcName, Err.Erl, Err.Number, Err.Description)
310:        Me.Close()
320:    End Try

    End Sub

    ''' <summary>
    ''' Renders a field the way the settings profile stores it: the field name, plus the custom
    ''' field alias in parentheses when there is one, so 'Text5' with alias 'Work Package' becomes
    ''' 'Text5 (Work Package)' and a field without alias stays 'Text5'. A name the project cannot
    ''' resolve raises a COM error and a missing project a null reference; both return the text
    ''' 'ERROR' instead of a message, and CheckSettings compares that with the stored value like any
    ''' other text. Other exceptions show the runtime error and close the form.
    ''' </summary>
    Private Function GetFieldDisplayText(ByVal sField As String) As String
10:     Dim sName As String
        Const sProcName As String = "GetFieldDisplayText"

20:     Try
30:         sName = objProject.CustomFieldGetName(objProject.FieldNameToFieldConstant(sField))

40:         If sName <> "" Then
50:             GetFieldDisplayText = sField & " (" & sName & ")"
60:         Else
70:             GetFieldDisplayText = sField
80:         End If

90:     Catch ex As NullReferenceException
100:        GetFieldDisplayText = "ERROR"
        Catch COMex As System.Runtime.InteropServices.COMException
120:        GetFieldDisplayText = "ERROR"
        Catch ex As Exception
140:        ShowRuntimeError(Me, sApp, sProcName, Err.Erl, Err.Number, Err.Description)
150:        Me.Close()
160:    End Try

    End Function

    ''' <summary>
    ''' The Status Date is required first because both exports compare task dates against it.
    ''' ContractForm hides the grid before the run. btnRun stays disabled while running because
    ''' StatusBar and the task loops call DoEvents, so a second click would otherwise start another
    ''' run. Field constants are resolved from the settings CheckSettings has just read, and an
    ''' unknown field name ends in the error handler. The export format is saved only when an export
    ''' runs, the Physical % Complete choice only when an import runs. Afterwards the form closes
    ''' unless a run set bDontClose, in which case the grid is shown and the button re-enabled.
    ''' </summary>
    Private Sub btnRun_Click(sender As Object, e As EventArgs) Handles btnRun.Click

10:     On Error GoTo ErrorHandler
20:     If IsDate(objProject.ActiveProject.StatusDate) Then
30:         If CheckSettings() Then
40:             ContractForm()
50:             btnRun.Enabled = False

60:             If sCONTGRPINGFld = "NA" Then
70:                 lCONTGRPINGFld = -1
80:             Else
90:                 lCONTGRPINGFld = objProject.FieldNameToFieldConstant(sCONTGRPINGFld)
100:            End If

110:            lEVTFld = objProject.FieldNameToFieldConstant(sEVTFld)
120:            lWorkPackageFld = objProject.FieldNameToFieldConstant(sWorkPackageFld)
130:            lMileIDFld = objProject.FieldNameToFieldConstant(sMileIDFld)
140:            lMileWgtFld = objProject.FieldNameToFieldConstant(sMileWgtFld)
150:            lCAMPCFld = objProject.FieldNameToFieldConstant(sCAMPCFld)
160:            sNWMilestoneFld = "NA"
170:            lNWMilestoneFld = -1
180:            bDontClose = False

190:            If sBRIDEVIKStatusSwitch = "STATUS IMPORT" Then
200:                StatusSwitch = "STATUS IMPORT"
205:                SaveSetting(sApp, "Options", "ckSetPhyPC", ckSetPhyPC.Checked)
210:                Me.Activate()
220:                Me.Refresh()
230:                ImportStatus()
240:            ElseIf sBRIDEVIKStatusSwitch = "STATUS EXPORT" Then
250:                StatusSwitch = "STATUS EXPORT"
260:                Me.Activate()
270:                Me.Refresh()

280:                If cbExpFormat.SelectedIndex = 0 Then
290:                    SaveSetting(sApp, "Options", "cbExpFormat", cbExpFormat.SelectedIndex)
300:                    ExportStatus_MPM()
310:                ElseIf cbExpFormat.SelectedIndex = 1 Then
320:                    SaveSetting(sApp, "Options", "cbExpFormat", cbExpFormat.SelectedIndex)
330:                    ExportStatus_BRIDEVIK()
340:                End If
350:            End If

360:            If Not bDontClose Then
370:                Me.Close()
380:            Else
390:                ExpandForm()
400:                btnRun.Enabled = True
410:            End If
420:        Else
430:            ShowError(Me, "Your BRIDEVIK Settings profile is incomplete.", sApp)
440:            StatusBar("")
450:        End If
460:    Else
470:        ShowError(Me, "The status cannot be exported on a schedule without a Status Date. Please provide one and try again.", sApp)
480:    End If
490:    Exit Sub
' Any runtime error raised directly in this method, such as FieldNameToFieldConstant refusing a
' stored field name, shows the error and closes the form, so btnRun is not left disabled on an
' open form.
ErrorHandler:
500:    ShowRuntimeError(Me, sApp, "btnRun_Click", Err.Erl, Err.Number, Err.Description)

510:    Me.Close()
    End Sub

    ''' <summary>
    ''' Settings are stored as display text such as "Text5 (Work Package)"; Split on spaces keeps
    ''' "Text5" as the field name. Each field is rendered again by GetFieldDisplayText and compared
    ''' with the stored text, so the profile passes only while every field still carries the alias
    ''' it had when saved. A contract grouping stored as "Not Applicable" becomes "NA", its check is
    ''' skipped, and btnRun_Click then uses -1. The profile tag selects the registry section. The
    ''' result starts True and only a mismatch or a runtime error clears it.
    ''' </summary>
    Private Function CheckSettings() As Boolean
20:     Dim sFields(5) As String
30:     Dim iElement As Integer = 0
40:     Dim sProfile As String

60:     On Error GoTo ErrorHandler
70:     CheckSettings = True

80:     StatusBar("Checking Settings")

90:     sProfile = AddinModule.CurrentInstance.GetProfileTag()

100:    sWorkPackageFld = Split(GetSetting(IPMSETTINGS_SAVE, sProfile, "cbWorkPackage", ""))(0)
110:    sEVTFld = Split(GetSetting(IPMSETTINGS_SAVE, sProfile, "cbEVT", ""))(0)
120:    sMileWgtFld = Split(GetSetting(IPMSETTINGS_SAVE, sProfile, "cbMileWgt", ""))(0)
130:    sMileIDFld = Split(GetSetting(IPMSETTINGS_SAVE, sProfile, "cbMileID", ""))(0)
140:    sCAMPCFld = Split(GetSetting(IPMSETTINGS_SAVE, sProfile, "cbCAMPC", ""))(0)

150:    If GetSetting(IPMSETTINGS_SAVE, sProfile, "cbCONTGRPING", "") = "Not Applicable" Then
160:        sCONTGRPINGFld = "NA"
170:    Else
180:        sCONTGRPINGFld = Split(GetSetting(IPMSETTINGS_SAVE, sProfile, "cbCONTGRPING", ""))(0)
190:    End If

200:    sFields(0) = sWorkPackageFld
210:    sFields(1) = sEVTFld
220:    sFields(2) = sMileWgtFld
230:    sFields(3) = sMileIDFld
240:    sFields(4) = sCAMPCFld
250:    sFields(5) = sCONTGRPINGFld

260:    For iElement = LBound(sFields) To UBound(sFields)
270:        Select Case iElement
                ' Case numbers must stay matched to the slot order of sFields and to the registry
                ' key each case reads.
                Case 0
280:                If GetFieldDisplayText(sFields(iElement)) <> GetSetting(IPMSETTINGS_SAVE, sProfile, "cbWorkPackage", "") Then
290:                    CheckSettings = False
300:                    Exit Function
310:                End If
320:            Case 1
330:                If GetFieldDisplayText(sFields(iElement)) <> GetSetting(IPMSETTINGS_SAVE, sProfile, "cbEVT", "") Then
340:                    CheckSettings = False
350:                    Exit Function
360:                End If
370:            Case 2
380:                If GetFieldDisplayText(sFields(iElement)) <> GetSetting(IPMSETTINGS_SAVE, sProfile, "cbMileWgt", "") Then
390:                    CheckSettings = False
400:                    Exit Function
410:                End If
420:            Case 3
430:                If GetFieldDisplayText(sFields(iElement)) <> GetSetting(IPMSETTINGS_SAVE, sProfile, "cbMileID", "") Then
440:                    CheckSettings = False
450:                    Exit Function
460:                End If
470:            Case 4
480:                If GetFieldDisplayText(sFields(iElement)) <> GetSetting(IPMSETTINGS_SAVE, sProfile, "cbCAMPC", "") Then
490:                    CheckSettings = False
500:                    Exit Function
510:                End If
520:            Case 5
530:                If sCONTGRPINGFld <> "NA" Then
540:                    If GetFieldDisplayText(sFields(iElement)) <> GetSetting(IPMSETTINGS_SAVE, sProfile, "cbCONTGRPING", "") Then
550:                        CheckSettings = False
560:                        Exit Function
570:                    End If
580:                End If
590:        End Select
600:    Next

610:    Exit Function
' Any runtime error while reading or comparing the settings lands here. The result is cleared
' before the message and the close, so btnRun_Click does not go on with the run; it then also
' shows its own incomplete-profile message.
ErrorHandler:
        CheckSettings = False
620:    ShowRuntimeError(Me, sApp, "CheckSettings", Err.Erl, Err.Number, Err.Description)
630:    Me.Close()

    End Function

    ''' <summary>
    ''' The dialog result is Abort whenever the form holds the Project instance, whatever the
    ''' outcome of the run.
    ''' </summary>
    Private Sub frmBRIDEVIK_Status_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' objProject stays Nothing only when reading HostApplication in Load failed; in that case
        ' the dialog result is left as it was.
        If Not objProject Is Nothing Then
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        End If

    End Sub

    ''' <summary>
    ''' Reads the status workbook the user picks (first worksheet, header in row 1, rows until the
    ''' first empty UID) through Excel. For each row the task with that UID gets the CAM % Complete
    ''' (and the same Physical % Complete when ckSetPhyPC is checked), forecast start and finish,
    ''' actual start and finish, and duration; an empty cell leaves the value as it is. A value that
    ''' cannot be taken is an issue: it goes into the row's issue column and into the grid, and the
    ''' form stays open. The values the task holds afterwards go into the result columns, and the
    ''' workbook is saved.
    ''' </summary>
    Private Sub ImportStatus()
10:     Dim xlApp As Object = Nothing
20:     Dim xlBook As Object = Nothing
30:     Dim xlSheet As Object
40:     Dim oTask As Object
50:     Dim Issues() As LogicIssue = Nothing
60:     Dim sFile As String
70:     Dim sUID As String
80:     Dim sIssue As String
90:     Dim vValue As Object
100:    Dim iRow As Integer

110:    Try
120:        sFile = GetUserFile(Me, sOpenPrompt, "Excel Files (*.xlsx;*.xlsm;*.xls)|*.xlsx;*.xlsm;*.xls", 1)
130:        If sFile = "" Then Exit Sub

140:        StatusBar("Opening " & sFile)
150:        xlApp = CreateObject("Excel.Application")
160:        xlBook = xlApp.Workbooks.Open(sFile)
170:        xlSheet = xlBook.Worksheets(1)

180:        iRow = iStartRow
190:        sUID = Trim(CStr(xlSheet.Cells(iRow, iUIDCol).Value))

200:        Do While sUID <> ""
210:            StatusBar("Importing row " & CStr(iRow) & ", task UID " & sUID)
220:            sIssue = ""
230:            oTask = Nothing
240:            Try
250:                oTask = objProject.ActiveProject.Tasks.UniqueID(sUID)
260:            Catch ex As Exception
270:                sIssue = If(IsNumeric(sUID), "The UID is not in the schedule. ", "The UID '" & sUID & "' is not a number. ")
280:            End Try

290:            If Not oTask Is Nothing Then
300:                vValue = xlSheet.Cells(iRow, iCAMPCCol).Value
310:                If CStr(vValue) = "" Then
320:                ElseIf IsNumeric(vValue) Then
330:                    oTask.SetField(lCAMPCFld, CStr(vValue))
340:                    If ckSetPhyPC.Checked Then oTask.PhysicalPercentComplete = CInt(vValue)
350:                Else
360:                    sIssue = sIssue & "CAM % Complete '" & CStr(vValue) & "' is not a number. "
370:                End If

380:                sIssue = sIssue & SetTaskDate(oTask, "Start", xlSheet.Cells(iRow, iFSCol).Value, "Forecast Start")
390:                sIssue = sIssue & SetTaskDate(oTask, "Finish", xlSheet.Cells(iRow, iFFCol).Value, "Forecast Finish")
400:                sIssue = sIssue & SetTaskDate(oTask, "ActualStart", xlSheet.Cells(iRow, iASCol).Value, "Actual Start")
410:                sIssue = sIssue & SetTaskDate(oTask, "ActualFinish", xlSheet.Cells(iRow, iAFCol).Value, "Actual Finish")

420:                vValue = xlSheet.Cells(iRow, iDurCol).Value
430:                If CStr(vValue) = "" Then
440:                ElseIf Not CStr(vValue) Like "*#*" Then
450:                    sIssue = sIssue & "Duration '" & CStr(vValue) & "' is not a duration. "
460:                ElseIf IsElapsedDuration(CStr(vValue)) Then
470:                    sIssue = sIssue & "Duration '" & CStr(vValue) & "' is elapsed; use working time. "
480:                Else
                        ' Text that passed the digit and elapsed checks can still be refused by
                        ' DurationValue. Catching it here records the row's issue instead of
                        ' letting the outer Catch end the import, whose Finally would close the
                        ' workbook unsaved and lose every result written so far.
                        Try
490:                        oTask.Duration = objProject.DurationValue(CStr(vValue))
                        Catch ex As Exception
                            ' Same wording as the no-digit case, so the row's issue text does not
                            ' depend on which check refused the value.
                            sIssue = sIssue & "Duration '" & CStr(vValue) & "' is not a duration. "
                        End Try
500:                End If

510:                xlSheet.Cells(iRow, iUIDResCol).Value = oTask.UniqueID
520:                xlSheet.Cells(iRow, iCAMPCResCol).Value = oTask.GetField(lCAMPCFld)
530:                xlSheet.Cells(iRow, iFSResCol).Value = oTask.Start
540:                xlSheet.Cells(iRow, iFFResCol).Value = oTask.Finish
550:                xlSheet.Cells(iRow, iASResCol).Value = oTask.ActualStart
560:                xlSheet.Cells(iRow, iAFResCol).Value = oTask.ActualFinish
570:                xlSheet.Cells(iRow, iDurResCol).Value = objProject.DurationFormat(oTask.Duration)
580:            End If

590:            xlSheet.Cells(iRow, iIssueCol).Value = Trim(sIssue)
600:            If sIssue <> "" Then AddIssue(Issues, ISSUETASK, If(IsNumeric(sUID), sUID, "0"), Trim(sIssue))

610:            iRow = iRow + 1
620:            sUID = Trim(CStr(xlSheet.Cells(iRow, iUIDCol).Value))
630:        Loop

640:        xlBook.Save()
650:        StatusBar("")

660:        If Not Issues Is Nothing Then
670:            PopulateIssues(Issues)
680:            ShowError(Me, "Errors were encountered that need to be addressed. Please see the Errors grid on the form and the issue column of the workbook.", sApp)
690:            bDontClose = True
700:        Else
710:            ShowInfo(Me, "Import Process Complete", sApp)
720:        End If

730:    Catch ex As Exception
740:        ShowRuntimeError(Me, sApp, "ImportStatus", Err.Erl, Err.Number, Err.Description)
750:        Me.Close()
760:    Finally
770:        If Not xlBook Is Nothing Then xlBook.Close(False)
780:        If Not xlApp Is Nothing Then xlApp.Quit()
790:    End Try
    End Sub

    ''' <summary>
    ''' Sets a task's date property (Start, Finish, ActualStart or ActualFinish) from a cell; an empty
    ''' cell leaves it as it is. Returns the issue for a value that is not a date, else "".
    ''' </summary>
    Private Function SetTaskDate(oTask As Object, sProperty As String, vValue As Object, sCaption As String) As String
10:     SetTaskDate = ""
20:     If CStr(vValue) = "" Then
30:     ElseIf IsDate(vValue) Then
40:         CallByName(oTask, sProperty, CallType.Let, CDate(vValue))
50:     Else
60:         SetTaskDate = sCaption & " '" & CStr(vValue) & "' is not a date. "
70:     End If
    End Function

    ''' <summary>
    ''' Appends one CSV line per checked task: work package, milestone ID, forecast start and
    ''' finish, actual start and finish, and CAM % Complete, forced to 0 for an MW task without
    ''' Actual Finish. Blank work packages, rows with neither EVT nor milestone ID, AE and BE
    ''' budgets and inactive tasks are skipped, and checks ending in Continue For drop the task from
    ''' the CSV. With contract grouping, text is flushed to a per-code file whenever the code
    ''' changes, only while no issue exists; WriteAllText overwrites, so a code reappearing after
    ''' another keeps only its later lines.
    ''' </summary>
    Private Sub ExportStatus_BRIDEVIK()
10:     Dim oTask As Microsoft.Office.Interop.MSProject.Task
20:     Dim oLastMilestone As Microsoft.Office.Interop.MSProject.Task = Nothing
30:     Dim Issues() As LogicIssue = Nothing
40:     Dim sEVTValue As String
50:     Dim sWorkPackageValue As String
60:     Dim sMileIDValue As String
70:     Dim fCAMPC As Single
80:     Dim sCLINID As String = ""
100:    Dim datLastFinish As Date = #1/1/1900#
110:    Dim bExportRec As Boolean = True
120:    Dim sResult As String
130:    Dim sPrevCLINID As String = ""
140:    Dim sASValue As String = ""
150:    Dim sAFValue As String = ""
160:    Dim oEncoder As New System.Text.UTF8Encoding(False)

170:    Try
180:        objProject.CalculateProject()

190:        For Each oTask In objProject.ActiveProject.Tasks

200:            If oTask Is Nothing Then
210:            ElseIf Trim(oTask.GetField(lWorkPackageFld)) = "" Then
                    'Skip task as summary task at beginning of schedule
                    'Also will catch 'BRIDEVIK MACRO: END OF SCHEDULE'
230:            ElseIf Trim(oTask.GetField(lEVTFld)) = "" And (Trim(oTask.GetField(lMileIDFld)) = "" Or oTask.GetField(lMileIDFld) = "0") Then
                    'Skip the header rows
250:            ElseIf Trim(oTask.GetField(lEVTFld)) = "AE" Or Trim(oTask.GetField(lEVTFld)) = "BE" Then
                    'Skip Budgets
270:            ElseIf Not oTask.Active Then
                    'Skip inactive tasks
290:            Else
300:                System.Windows.Forms.Application.DoEvents()
310:                StatusBar("Checking Task ID: " & oTask.ID & " of " & objProject.ActiveProject.Tasks.Count)

320:                sWorkPackageValue = Trim(oTask.GetField(lWorkPackageFld))
330:                sMileIDValue = Trim(oTask.GetField(lMileIDFld))
340:                sEVTValue = Trim(oTask.GetField(lEVTFld))

350:                If sEVTValue <> "" And InStr("|" & AllowedEVTS & "|", "|" & sEVTValue & "|") = 0 Then
360:                    AddIssue(Issues, ISSUETASK, oTask.UniqueID, "The assigned earned value technique of '" & sEVTValue & "' is invalid")
370:                    Continue For
380:                End If

390:                If sEVTValue = "MW" Or sEVTValue = "MWPC" Then
400:                    If bExportRec And Not oLastMilestone Is Nothing AndAlso IsDate(oLastMilestone.ActualFinish) Then
410:                        If oLastMilestone.ActualFinish <> datLastFinish Then
420:                            AddIssue(Issues, ISSUETASK, oLastMilestone.UniqueID, "MW/MWPC Summary's Actual Finish doesn't match latest Actual Finish of its detail")
430:                        End If
440:                    End If

                        'reset values for new milestone
450:                    oLastMilestone = oTask
460:                    datLastFinish = #1/1/1900#
470:                    bExportRec = True

480:                    If Not oLastMilestone.Summary Then
490:                        AddIssue(Issues, ISSUETASK, oTask.UniqueID, "A 'MW' or 'MWPC' EVT assigned to a non-summary task")
500:                        Continue For
510:                    End If
520:                End If

530:                If IsNumeric(oTask.GetField(lCAMPCFld)) Then
540:                    fCAMPC = CSng(oTask.GetField(lCAMPCFld))
550:                Else
560:                    AddIssue(Issues, ISSUETASK, oTask.UniqueID, "Non-numeric value in CAM % Complete field")
570:                    Continue For
580:                End If

590:                If IsDate(oTask.ActualFinish) Then
600:                    sAFValue = Format(oTask.ActualFinish, "yyyy-MM-dd")
610:                Else
620:                    sAFValue = ""
630:                End If

640:                If IsDate(oTask.ActualStart) Then
650:                    sASValue = Format(oTask.ActualStart, "yyyy-MM-dd")
660:                Else
670:                    sASValue = ""
680:                End If

690:                If sAFValue = "" And sEVTValue = "MW" And fCAMPC <> 0 Then
700:                    fCAMPC = 0
710:                End If

720:                If Not oTask.Summary Then
                        'Check logical errors in Actual Start/Finish dates
730:                    If (oTask.Start < objProject.ActiveProject.StatusDate And Not IsDate(oTask.ActualStart)) Then
740:                        AddIssue(Issues, ISSUETASK, oTask.UniqueID, "The task has a forecast Start date prior to the Status Date.")
750:                        Continue For
760:                    ElseIf (oTask.Finish < objProject.ActiveProject.StatusDate And Not IsDate(oTask.ActualFinish)) Then
770:                        AddIssue(Issues, ISSUETASK, oTask.UniqueID, "The task has forecast Finish date prior to the Status Date.")
780:                        Continue For
790:                    End If
800:                    If (IsDate(oTask.ActualStart) AndAlso oTask.ActualStart > objProject.ActiveProject.StatusDate) Then
810:                        AddIssue(Issues, ISSUETASK, oTask.UniqueID, "The task has an Actual Start date beyond the Status Date.")
820:                        Continue For
830:                    ElseIf (IsDate(oTask.ActualFinish) AndAlso oTask.ActualFinish > objProject.ActiveProject.StatusDate) Then
840:                        AddIssue(Issues, ISSUETASK, oTask.UniqueID, "The task has an Actual Finish date beyond the Status Date.")
850:                        Continue For
860:                    End If
870:                End If

880:                If lCONTGRPINGFld <> -1 Then
890:                    sCLINID = Replace(oTask.GetField(lCONTGRPINGFld), " ", "_")
900:                    If Len(sCLINID) = 0 Then
910:                        sCLINID = "UNDEFINED"
920:                        AddIssue(Issues, ISSUETASK, oTask.UniqueID, "Cost Contract Code field didn't contain a value.")
930:                    ElseIf sCLINID <> sPrevCLINID And sPrevCLINID <> "" Then
940:                        If Issues Is Nothing Then
950:                            StatusBar("Exporting file for Cost Contract Code [" & sPrevCLINID & "]")
960:                            System.IO.File.WriteAllText(objProject.ActiveProject.Path & "\[" & sPrevCLINID & "] " & System.IO.Path.GetFileNameWithoutExtension(objProject.ActiveProject.Name) & "-BRIDEVIK_STATUS.csv", sResult, oEncoder)
970:                        End If
980:                        sResult = ""
1000:                   End If
1005:                   sPrevCLINID = sCLINID
1010:               End If

                    'Check for leading and trailing milestoneS
1020:               If RequiresStartStopMilestones(sEVTValue) Or (sMileIDValue <> "" And sMileIDValue <> "0") Then
1030:                   If Not IsDate(oTask.ActualStart) And fCAMPC > 0 Then
1040:                       AddIssue(Issues, ISSUETASK, oTask.UniqueID, "CAM % Complete is > 0 but no Actual Start given.")
1050:                   End If

1060:                   If IsDate(oTask.ActualFinish) And fCAMPC < 100 Then
1070:                       AddIssue(Issues, ISSUETASK, oTask.UniqueID, "Actual Finish given with CAM % Complete < 100.")
1080:                   ElseIf Not IsDate(oTask.ActualFinish) And fCAMPC >= 100 Then
1090:                       AddIssue(Issues, ISSUETASK, oTask.UniqueID, "CAM % Complete = 100 but no Actual Finish given.")
1100:                   End If
1110:               End If

                    'Checks for a valid last milestone
1120:               If sMileIDValue <> "" And sMileIDValue <> "0" Then
1130:                   If oTask.GetField(lMileWgtFld) = "0" Or oTask.GetField(lMileWgtFld) = "" Then
1140:                       AddIssue(Issues, ISSUEMILE, oTask.UniqueID, "No milestone weight assigned.")
1150:                   End If

1160:                   If Not oLastMilestone Is Nothing Then
                            'Is this milestone summarized by the most recent 'MW'
1170:                       If oLastMilestone.UniqueID = FindHighestMilestoneParent(oTask).UniqueID Then
1180:                           If sWorkPackageValue = "" Then
1190:                               AddIssue(Issues, ISSUEMILE, oTask.UniqueID, "No Work Package ID assigned.")
1200:                           ElseIf sWorkPackageValue <> oLastMilestone.GetField(lWorkPackageFld) Then
1210:                               AddIssue(Issues, ISSUEMILE, oTask.UniqueID, "Work Package ID doesn't match its summary's.")
1220:                           End If

1230:                           If IsDate(oTask.ActualFinish) Then
1240:                               If oTask.ActualFinish > datLastFinish Then
1250:                                   datLastFinish = oTask.ActualFinish
1260:                               End If

1270:                               If Not IsDate(oLastMilestone.ActualStart) Then
1280:                                   AddIssue(Issues, ISSUEMILE, oTask.UniqueID, "Cannot have an Actual Finish if parent doesn't have Actual Start.")
1290:                               Else
1300:                                   If oTask.ActualFinish < oLastMilestone.ActualStart Then
1310:                                       AddIssue(Issues, ISSUEMILE, oTask.UniqueID, "Cannot have an Actual Finish before its parent's Actual Start date.")
1320:                                   End If

1330:                                   If IsDate(oLastMilestone.ActualFinish) Then
1340:                                       If oTask.ActualFinish > oLastMilestone.ActualFinish Then
1350:                                           AddIssue(Issues, ISSUEMILE, oTask.UniqueID, "Cannot have an Actual Finish later than its parent's Actual Finish.")
1360:                                       End If
1370:                                   End If
1380:                               End If
1390:                           Else
1400:                               bExportRec = False

1410:                               If IsDate(oLastMilestone.ActualFinish) Then
1420:                                   AddIssue(Issues, ISSUEMILE, oTask.UniqueID, "Doesn't have an Actual Finish while its parent does.")
1430:                               End If

1440:                               If oTask.Finish < oLastMilestone.Start Then
1450:                                   AddIssue(Issues, ISSUEMILE, oTask.UniqueID, "Forecasted to finish before its parent's Start date.")
1460:                               ElseIf oTask.Finish > oLastMilestone.Finish Then
1470:                                   AddIssue(Issues, ISSUEMILE, oTask.UniqueID, "Forecasted to finish after its parent's Finish date.")
1480:                               End If
1490:                           End If
1500:                       Else
1510:                           AddIssue(Issues, ISSUEMILE, oTask.UniqueID, "Not summarized by a task with EVT of MW or MWPC.")
1520:                       End If
1530:                   Else
1540:                       AddIssue(Issues, ISSUEMILE, oTask.UniqueID, "Not summarized by a task with EVT of MW or MWPC.")
1550:                   End If
1560:               End If

1570:               sResult = sResult & sWorkPackageValue & "," & sMileIDValue & "," & Format(oTask.Start, "yyyy-MM-dd") & "," & Format(oTask.Finish, "yyyy-MM-dd") & "," & sASValue & "," & sAFValue & "," & fCAMPC & vbCrLf

1580:           End If
        Next

            'The last MW/MWPC summary has no later one to trigger its check.
            If bExportRec And Not oLastMilestone Is Nothing AndAlso IsDate(oLastMilestone.ActualFinish) AndAlso oLastMilestone.ActualFinish <> datLastFinish Then
                ' Repeats, for the last MW or MWPC summary, the check the loop runs whenever the
                ' next summary begins. datLastFinish holds the latest Actual Finish among the
                ' detail milestones under that summary, starting from the placeholder the method
                ' sets, and bExportRec turns False once any detail has no Actual Finish, which
                ' skips the check. Details finished on two different days require the summary to
                ' carry the later day; a summary with an Actual Finish but no finished details
                ' still differs from the placeholder and is reported.
                AddIssue(Issues, ISSUETASK, oLastMilestone.UniqueID, "MW/MWPC Summary's Actual Finish doesn't match latest Actual Finish of its detail")
            End If

1590:       StatusBar("")

1600:       If Issues Is Nothing Then
1610:           If lCONTGRPINGFld <> -1 Then
1620:               System.IO.File.WriteAllText(objProject.ActiveProject.path & "\[" & sCLINID & "] " & System.IO.Path.GetFileNameWithoutExtension(objProject.ActiveProject.Name) & "-BRIDEVIK_STATUS.csv", sResult, oEncoder)
1630:           Else
1640:               System.IO.File.WriteAllText(objProject.ActiveProject.path & "\" & System.IO.Path.GetFileNameWithoutExtension(objProject.ActiveProject.Name) & "-BRIDEVIK_STATUS.csv", sResult, oEncoder)
1650:           End If
1660:           ShowInfo(Me, "Process Complete! Export is in the same folder as the project file.", sApp)
1670:       Else
1680:           PopulateIssues(Issues)
1690:           ShowError(Me, "Errors were encountered that need to be addressed. Please see the Errors grid on the form.", sApp)
1700:           bDontClose = True
1710:       End If

1720:   Catch ex As Exception
1730:       ShowRuntimeError(Me, sApp, "ExportStatus_BRIDEVIK", Err.Erl, Err.Number, Err.Description)
1740:       Me.Close()
1750:   End Try
    End Sub

    ''' <summary>
    ''' Builds a row table sized for two rows per task, with row 0 unused, then writes it as CSV.
    ''' Start/stop EVTs add a start row and a finish row named from the work package's last hyphen
    ''' segment, so '1.2-034' gives '034-S' and '034-C'; other tasks with a nonzero milestone ID and
    ''' a hyphenated work package add one row named by that ID. An invalid EVT or a non-numeric
    ''' milestone ID or CAM % Complete stops the export before any file is written; other issues are
    ''' collected, and the files are still written before the grid is shown.
    ''' </summary>
    Private Sub ExportStatus_MPM()
10:     Dim Issues() As LogicIssue = Nothing
20:     Dim oTask As Object
30:     Dim oTasks As Object
40:     Dim iTask As Integer
50:     Dim sEVTValue As String
60:     Dim sWorkPackageValue As String
70:     Dim sWorkPackageNum As String
80:     Dim lMileIDNumberValue As Long
90:     Dim dCAMPCValue As Double
100:    Dim iRow As Integer
110:    Dim sStartMilestone As String
120:    Dim sFinishMilestone As String
130:    Dim iWPIDIndex As Integer
140:    Dim iMilestoneIndex As Integer
150:    Dim iDateIndex As Integer
160:    Dim iAchievedIndex As Integer
170:    Dim iPercentIndex As Integer
180:    Dim iBCWPIndex As Integer
190:    Dim iCLINIndex As Integer
200:    Dim iLastIndex As Integer
210:    Dim iEVTIndex As Integer
220:    Dim sResult As Object
230:    Dim sCLINStr As String = ""
250:    Dim sCLINStrToExport As String = ""
260:    Dim sCLINStrToExportBCWP As String = ""
290:    Dim oEncoder As New System.Text.UTF8Encoding(False)

300:    On Error GoTo ErrorHandler
310:    iWPIDIndex = 0
320:    iMilestoneIndex = 1
330:    iDateIndex = 2
340:    iAchievedIndex = 3
350:    iPercentIndex = 4
360:    iBCWPIndex = 5
370:    iCLINIndex = 6
380:    iEVTIndex = 7
390:    iLastIndex = 7
400:    Dim bLookingForNW As Boolean = False
410:    iRow = 0

420:    objProject.CalculateProject()

430:    Dim lTaskCount As Integer = objProject.ActiveProject.Tasks.Count

440:    ReDim sResult(lTaskCount * 2, iLastIndex)

450:    oTasks = objProject.ActiveProject.Tasks

460:    For Each oTask In oTasks
470:        iTask = iTask + 1

480:        If Not oTask Is Nothing Then
490:            If Not oTask.Active Then
                    'Skip inactive tasks
500:                Continue For
                End If

510:            System.Windows.Forms.Application.DoEvents()

520:            StatusBar("Reading IMS Task " & CStr(iTask) & " of " & CStr(lTaskCount))

530:            sEVTValue = oTask.GetField(lEVTFld)

                'Check EVT Validity
                '===========================
540:            If sEVTValue <> "" And InStr("|" & AllowedEVTS & "|", "|" & sEVTValue & "|") = 0 Then
550:                ShowError(Me, "An invalid earned value technique was assigned for task UID:" & oTask.UniqueID & ". Process cannot continue.", sApp)
560:                Exit Sub
570:            End If

580:            sWorkPackageValue = oTask.GetField(lWorkPackageFld)

                'Check Milestone ID validity
590:            If IsNumeric(oTask.GetField(lMileIDFld)) Then
600:                lMileIDNumberValue = oTask.GetField(lMileIDFld)
610:            Else
620:                ShowError(Me, "Non-numeric value was found in the Milestone ID field for task UID:" & oTask.UniqueID & ". Process cannot continue.", sApp)
630:                Exit Sub
640:            End If

                'Check CAM % Complete validity
650:            If IsNumeric(oTask.GetField(lCAMPCFld)) Then
660:                dCAMPCValue = oTask.GetField(lCAMPCFld)
670:            Else
680:                ShowError(Me, "Non-numeric value was found in the CAM % Complete field for task UID:" & oTask.UniqueID & ". Process cannot continue.", sApp)
690:                Exit Sub
700:            End If

710:            If lCONTGRPINGFld <> -1 Then
720:                sCLINStr = oTask.GetField(lCONTGRPINGFld)
730:                If Len(If(sCLINStr, "")) = 0 Then
740:                    sCLINStr = "UNDEFINED"
750:                Else
760:                    sCLINStr = Replace(sCLINStr, " ", "_")
770:                End If
780:            End If

                'Here we append the tasks to produce the Start Stop Milestone Array
790:            If InStr(sWorkPackageValue, "-") Then
800:                sWorkPackageNum = Split(sWorkPackageValue, "-")(UBound(Split(sWorkPackageValue, "-")))
810:            Else
820:                sWorkPackageNum = ""
830:            End If

840:            If Not oTask.Summary Then
                    'Evaluate task START and FINISH dates
850:                If (oTask.Start < objProject.ActiveProject.StatusDate And Not IsDate(oTask.ActualStart)) Then
860:                    AddIssue(Issues, ISSUETASK, oTask.UniqueID, "The task has a forecast Start date prior to the Status Date.")
870:                    Continue For
880:                ElseIf (oTask.Finish < objProject.ActiveProject.StatusDate And Not IsDate(oTask.ActualFinish)) Then
890:                    AddIssue(Issues, ISSUETASK, oTask.UniqueID, "The task has forecast Finish date prior to the Status Date.")
900:                    Continue For
910:                End If

920:                If (IsDate(oTask.ActualStart) AndAlso oTask.ActualStart > objProject.ActiveProject.StatusDate) Then
930:                    AddIssue(Issues, ISSUETASK, oTask.UniqueID, "The task has an Actual Start date beyond the Status Date.")
940:                    Continue For
950:                ElseIf (IsDate(oTask.ActualFinish) AndAlso oTask.ActualFinish > objProject.ActiveProject.StatusDate) Then
960:                    AddIssue(Issues, ISSUETASK, oTask.UniqueID, "The task has an Actual Finish date beyond the Status Date.")
970:                    Continue For
980:                End If
990:            End If

1000:           If RequiresStartStopMilestones(sEVTValue) Then
1010:               If sWorkPackageNum = "" Then
1020:                   AddIssue(Issues, ISSUETASK, oTask.UniqueID, "Work Package """ & sWorkPackageValue & """ is missing a hyphen to delineate the Milestone ID.")
1030:                   Continue For
1040:               End If

                    'We need two milestones
1050:               sStartMilestone = sWorkPackageNum & "-S"
1060:               sFinishMilestone = sWorkPackageNum & "-C"

1070:               If sEVTValue = "PC" Then bLookingForNW = True

1080:               If lCONTGRPINGFld <> -1 And sCLINStr = "UNDEFINED" Then
1090:                   AddIssue(Issues, ISSUETASK, oTask.UniqueID, "Task has an empty cost contract code field.")
1100:               End If

1110:               iRow = iRow + 1

                    'MILESTONE 1
                    '--------------
1120:               sResult(iRow, iEVTIndex) = sEVTValue
1130:               sResult(iRow, iWPIDIndex) = sWorkPackageValue
1140:               sResult(iRow, iMilestoneIndex) = sStartMilestone
1150:               sResult(iRow, iDateIndex) = objProject.DateFormat(oTask.Start.Date, 20)

1160:               If lCONTGRPINGFld <> -1 Then
1170:                   sResult(iRow, iCLINIndex) = sCLINStr
1180:               End If

1190:               If IsDate(oTask.ActualStart) Then
1200:                   sResult(iRow, iAchievedIndex) = "Y"
1210:                   sResult(iRow, iPercentIndex) = 100
1220:               Else
1230:                   sResult(iRow, iAchievedIndex) = "N"
1240:                   sResult(iRow, iPercentIndex) = 0

1250:                   If dCAMPCValue > 0 Then
1260:                       AddIssue(Issues, ISSUETASK, oTask.UniqueID, "Task has a CAM %C > 0 but not Actual Start date.")
1270:                   End If
1280:               End If

                    'MILESTONE 2
                    '-------------
1290:               iRow = iRow + 1

1300:               sResult(iRow, iWPIDIndex) = sWorkPackageValue
1310:               sResult(iRow, iMilestoneIndex) = sFinishMilestone
1320:               sResult(iRow, iDateIndex) = objProject.DateFormat(oTask.Finish.Date, 20)

1330:               If lCONTGRPINGFld <> -1 Then
1340:                   sResult(iRow, iCLINIndex) = sCLINStr
1350:               End If

1360:               If IsDate(oTask.ActualFinish) Then
1370:                   sResult(iRow, iAchievedIndex) = "Y"
1380:                   sResult(iRow, iPercentIndex) = 100

1390:                   If dCAMPCValue <> 100 Then
1400:                       AddIssue(Issues, ISSUETASK, oTask.UniqueID, "Task has an Actual Finish yet CAM %C is not 100.")
1410:                   End If
1420:               Else
1430:                   sResult(iRow, iAchievedIndex) = "N"
1440:                   sResult(iRow, iPercentIndex) = 0

1450:                   If dCAMPCValue >= 100 Then
1460:                       AddIssue(Issues, ISSUETASK, oTask.UniqueID, "Task has a CAM %C of 100 but not Actual Finish date.")
1470:                   End If
1480:               End If

1490:               If lCONTGRPINGFld <> -1 Then
1500:                   If InStr(sCLINStrToExport, "[" & sCLINStr & "]") = 0 Then
1510:                       sCLINStrToExport = sCLINStrToExport & "[" & sCLINStr & "]"
1520:                   End If
1530:               End If

1540:               If sEVTValue = "PC" Then
1550:                   sResult(iRow, iBCWPIndex) = dCAMPCValue

1560:                   If lCONTGRPINGFld <> -1 Then
1570:                       If InStr(sCLINStrToExportBCWP, "[" & sCLINStr & "]") = 0 Then
1580:                           sCLINStrToExportBCWP = sCLINStrToExportBCWP & "[" & sCLINStr & "]"
1590:                       End If
1600:                   End If
1610:               End If
1620:           ElseIf lMileIDNumberValue <> 0 And sWorkPackageNum <> "" Then
1630:               If lCONTGRPINGFld <> -1 Then
1640:                   If InStr(sCLINStrToExport, "[" & sCLINStr & "]") = 0 Then
1650:                       sCLINStrToExport = sCLINStrToExport & "[" & sCLINStr & "]"
1660:                   End If
1670:               End If

1680:               iRow = iRow + 1

1690:               sResult(iRow, iWPIDIndex) = sWorkPackageValue
1700:               sResult(iRow, iMilestoneIndex) = lMileIDNumberValue
1710:               sResult(iRow, iDateIndex) = objProject.DateFormat(oTask.Finish.Date, 20)

1720:               If lCONTGRPINGFld <> -1 Then
1730:                   sResult(iRow, iCLINIndex) = sCLINStr
1740:               End If

1750:               If IsDate(oTask.ActualFinish) Then
1760:                   sResult(iRow, iAchievedIndex) = "Y"
1770:                   sResult(iRow, iPercentIndex) = 100

1780:                   If dCAMPCValue <> 100 Then
1790:                       AddIssue(Issues, ISSUETASK, oTask.UniqueID, "Task has an Actual Finish yet CAM %C is not 100.")
1800:                   End If
1810:               Else
1820:                   sResult(iRow, iAchievedIndex) = "N"

1830:                   If sEVTValue = "MW" Then
1840:                       dCAMPCValue = 0
1850:                   End If

1860:                   sResult(iRow, iPercentIndex) = dCAMPCValue

1870:                   If dCAMPCValue >= 100 Then
1880:                       AddIssue(Issues, ISSUETASK, oTask.UniqueID, "Task has a CAM %C of 100 but not Actual Finish date.")
1890:                   End If
1900:               End If
1910:           End If
1920:       End If
1930:   Next

1940:   If iRow > 0 Then
1950:       StatusBar("Exporting Milestones to CSV")

1970:       Dim sText As String = ""
1980:       Dim sFileName As String
1990:       Dim iCLINRowIndex As Integer
2000:       Dim sCLIN As String
2010:       Dim sCLINPrefix As String
2020:       Dim nStartIndex As Integer
2040:       Dim sQuote As String = """"

2050:       If lCONTGRPINGFld = -1 Then
2060:           sCLINStrToExport = "[]"
2070:       End If

2080:       Do While Len(sCLINStrToExport) > 0
            ' Each contract code gets its own text and file. The codes were collected as '[A][B]':
            ' the first ']' is at 3, so '[A]' is cut off, removed from the list and stripped to
            ' 'A', whose rows go to '{A} <project>-MST_STATUS.csv' beside the project file.
            ' Without grouping the list is '[]', which yields an empty code and prefix and one
            ' file holding every row. Each row is written as "WP","milestone",,,,"date","Y or
            ' N",percent.
            sText = ""
2090:           nStartIndex = (InStr(sCLINStrToExport, "]"))
2100:           sCLIN = Microsoft.VisualBasic.Left(sCLINStrToExport, nStartIndex)
2110:           sCLINStrToExport = Replace(sCLINStrToExport, sCLIN, "")
2120:           sCLIN = Microsoft.VisualBasic.Right(sCLIN, Len(sCLIN) - 1)
2130:           sCLIN = Microsoft.VisualBasic.Left(sCLIN, Len(sCLIN) - 1)

2140:           If lCONTGRPINGFld <> -1 Then
2150:               sCLINPrefix = "{" & sCLIN & "} "
2160:           Else
2170:               sCLINPrefix = sCLIN
2180:           End If

2190:           sFileName = objProject.ActiveProject.path & "\" & sCLINPrefix & System.IO.Path.GetFileNameWithoutExtension(objProject.ActiveProject.name) & "-MST_STATUS.csv"

2200:           For iCLINRowIndex = 1 To iRow
2210:               StatusBar("Exporting Milestones to CSV ; Step " & CStr(iCLINRowIndex))

2220:               If lCONTGRPINGFld = -1 Or sResult(iCLINRowIndex, iCLINIndex) = sCLIN Then
2230:                   sText = sText & sQuote & sResult(iCLINRowIndex, iWPIDIndex) & sQuote & ","
2240:                   sText = sText & sQuote & sResult(iCLINRowIndex, iMilestoneIndex) & sQuote & ","
2250:                   sText = sText & ",,,,"
2260:                   sText = sText & sQuote & sResult(iCLINRowIndex, iDateIndex) & sQuote & ","
2270:                   sText = sText & sQuote & sResult(iCLINRowIndex, iAchievedIndex) & sQuote & ","
2280:                   sText = sText & sResult(iCLINRowIndex, iPercentIndex) & vbCrLf
2290:               End If
2300:           Next

2310:           System.IO.File.WriteAllText(sFileName, sText, oEncoder)
2320:       Loop

2330:       If bLookingForNW Then
2340:           StatusBar("Exporting BCWP to CSV")

2350:           iCLINRowIndex = 0
2360:           sText = ""
2380:           sFileName = ""
2390:           sQuote = """"

2400:           Dim sPerPrompt As String
2410:           Dim sPer As String

2420:           If IsDate(objProject.ActiveProject.StatusDate) Then
2430:               sPerPrompt = Format(objProject.ActiveProject.StatusDate, "yyyyMM")
2440:           Else
2450:               sPerPrompt = "YYYYMM"
2460:           End If

2470:           sPer = InputBox("Please enter the Status Period in YYYYMM format", "Status Period for BCWP", sPerPrompt)

2480:           If IsNumeric(sPer) And Len(sPer) = 6 Then
2490:               If lCONTGRPINGFld = -1 Then
2500:                   sCLINStrToExportBCWP = "[]"
2510:               End If

2520:               Do While Len(sCLINStrToExportBCWP) > 0
                    ' Same code splitting as the milestone files, but over the codes of PC tasks
                    ' only, into '-BCWP_STATUS.csv' files. Only rows holding a BCWP value are
                    ' written, and only the finish rows of PC tasks get one, the task's CAM %
                    ' Complete; each line is "WP","period","value", with the six-digit period the
                    ' user typed, whose prompt defaults to the status date's year and month as
                    ' yyyyMM.
                    sText = ""
2530:                   nStartIndex = (InStr(sCLINStrToExportBCWP, "]"))
2540:                   sCLIN = Microsoft.VisualBasic.Left(sCLINStrToExportBCWP, nStartIndex)
2550:                   sCLINStrToExportBCWP = Replace(sCLINStrToExportBCWP, sCLIN, "")
2560:                   sCLIN = Microsoft.VisualBasic.Right(sCLIN, Len(sCLIN) - 1)
2570:                   sCLIN = Microsoft.VisualBasic.Left(sCLIN, Len(sCLIN) - 1)

2580:                   If lCONTGRPINGFld <> -1 Then
2590:                       sCLINPrefix = "{" & sCLIN & "} "
2600:                   Else
2610:                       sCLINPrefix = sCLIN
2620:                   End If

2630:                   sFileName = objProject.ActiveProject.path & "\" & sCLINPrefix & System.IO.Path.GetFileNameWithoutExtension(objProject.ActiveProject.Name) & "-BCWP_STATUS.csv"

2640:                   For iCLINRowIndex = 1 To iRow
2650:                       StatusBar("Exporting BCWP to CSV ; Step " & CStr(iCLINRowIndex))

2660:                       If Not IsNothing(sResult(iCLINRowIndex, iBCWPIndex)) Then
2670:                           If lCONTGRPINGFld = -1 Or sResult(iCLINRowIndex, iCLINIndex) = sCLIN Then
2680:                               sText = sText & sQuote & sResult(iCLINRowIndex, iWPIDIndex) & sQuote & ","
2690:                               sText = sText & sQuote & sPer & sQuote & ","
2700:                               sText = sText & sQuote & sResult(iCLINRowIndex, iBCWPIndex) & sQuote
2710:                               sText = sText & "," & vbCrLf
2720:                           End If
2730:                       End If
2740:                   Next

2750:                   System.IO.File.WriteAllText(sFileName, sText, oEncoder)
2760:               Loop
2770:           Else
2780:               ShowError(Me, "BCWP export not generated due to invalid status date", sApp)
2790:           End If
2800:       End If

2810:       StatusBar("")

2820:       If Not Issues Is Nothing Then
2830:           PopulateIssues(Issues)
2840:           ShowError(Me, "Errors were encountered that need to be addressed. Please see the Process Errors box on the form.", sApp)
2850:           bDontClose = True
2860:       Else
2870:           ShowInfo(Me, "Export Process Complete", sApp)
2880:           bDontClose = False
2890:       End If
2900:   Else
2910:       ShowInfo(Me, "No Data to Export", sApp)
2920:       bDontClose = False
2930:   End If

2940:   Exit Sub
' Any runtime error in the method ends here; files already written by WriteAllText stay on disk,
' and the form closes without showing the issues collected so far.
ErrorHandler:
2950:   ShowRuntimeError(Me, sApp, "ExportStatus_MPM", Err.Erl, Err.Number, Err.Description)

2960:   Me.Close()
    End Sub

    'Start/Stop
    '------------
    Private Function RequiresStartStopMilestones(ByVal sEVT As String) As Boolean
10:     On Error GoTo ErrorHandler

20:     If sEVT = "PP" Or sEVT = "0/100" Or sEVT = "50/50" Or sEVT = "25/75" Or sEVT = "40/60" Or sEVT = "LOE" Or sEVT = "BE" Or sEVT = "PC" Or sEVT = "ES" Or sEVT = "AE" Or sEVT = "AP" Then
30:         RequiresStartStopMilestones = True
40:     Else
50:         RequiresStartStopMilestones = False
60:     End If

70:     Exit Function
ErrorHandler:
80:     ShowRuntimeError(Me, sApp, "RequiresStartStop", Err.Erl, Err.Number, Err.Description)
90:     Me.Close()
    End Function

    ''' <summary>
    ''' Tells whether a duration text uses an elapsed unit: the text after the last digit,
    ''' left-trimmed by StripLeadingNumber, must start with 'e'. '3 ed' gives 'ed' and True, while
    ''' '3 weeks' gives 'weeks', where 'e' is first found at position 2, so False. ImportStatus has
    ''' already made sure the text holds a digit, which StripLeadingNumber needs.
    ''' </summary>
    Private Function IsElapsedDuration(strDuration As String) As Boolean
10:     Dim intElapsed As Integer
20:     Dim strTemp As String
30:     On Error GoTo ErrorHandler

40:     strTemp = StripLeadingNumber(strDuration)
50:     intElapsed = InStr(strTemp, "e")
60:     If intElapsed = 1 Then
70:         IsElapsedDuration = True
80:     Else
90:         IsElapsedDuration = False
100:    End If
110:    Exit Function
ErrorHandler:
120:    ShowRuntimeError(Me, sApp, "IsElapsed", Err.Erl, Err.Number, Err.Description)
130:    Me.Close()
    End Function

    ''' <summary>
    ''' Returns what follows the last digit of the text, left-trimmed, by scanning backwards from
    ''' the end until a character counts as numeric. Tracing '2.5 ed': the scan passes 'd', 'e' and
    ''' the space and stops on '5' with intMark at 2, so Right takes 6 - 2 - 1 = 3 characters, '
    ''' ed', which LTrim turns into 'ed'. A text with no digit runs the scan down to position 0,
    ''' which Mid rejects, and the error handler shows the error and closes the form.
    ''' </summary>
    Private Function StripLeadingNumber(strDuration As String) As String
10:     Dim intMark As Integer
20:     Dim strChar As String
30:     On Error GoTo ErrorHandler

40:     intMark = Len(strDuration)
50:     strChar = ""

60:     Do Until IsNumeric(strChar) = True
70:         strChar = Mid(strDuration, intMark, 1)
80:         intMark = intMark - 1
90:     Loop

100:    StripLeadingNumber = LTrim(Microsoft.VisualBasic.Right(strDuration, ((Len(strDuration) - intMark) - 1)))
110:    Exit Function
ErrorHandler:
120:    ShowRuntimeError(Me, sApp, "StripLead", Err.Erl, Err.Number, Err.Description)
130:    Me.Close()

    End Function
    ''' <summary>
    ''' Converts a one-based column number to its worksheet letters: up to 26 a single letter, 1
    ''' being A and 26 Z; above that two letters from the quotient and remainder of the number less
    ''' one by 26, so 28 gives Int(27 / 26) = 1, 'A', and 27 Mod 26 = 1, 'B', making 'AB'. Two
    ''' letters reach as far as 702, 'ZZ'.
    ''' </summary>
    Private Function ColumnLetter(ColumnNumber As Integer) As String
10:     On Error GoTo ErrorHandler

20:     If ColumnNumber > 26 Then
30:         ColumnLetter = Chr(Int((ColumnNumber - 1) / 26) + 64) & _
              Chr(((ColumnNumber - 1) Mod 26) + 65)
40:     Else
50:         ColumnLetter = Chr(ColumnNumber + 64)
60:     End If
70:     Exit Function
ErrorHandler:
80:     ShowRuntimeError(Me, sApp, "ColLet", Err.Erl, Err.Number, Err.Description)
90:     Me.Close()
    End Function

    ''' <summary>
    ''' Shows progress text in the status strip. DoEvents runs first so the form can repaint and
    ''' handle input during the long task loops that call this, which is why btnRun_Click disables
    ''' the button for the run; Refresh then paints the new text at once.
    ''' </summary>
    Private Sub StatusBar(ByVal sStat As String)
        Const sProcName As String = "StatusBar"

10:     Try
20:         System.Windows.Forms.Application.DoEvents()
30:         Me.tsslStatus.Text = sStat
40:         Me.StatusStrip.Refresh()
50:     Catch ex As Exception
60:         ShowRuntimeError(Me, sApp, sProcName, Err.Erl, Err.Number, Err.Description)
70:         Me.Close()
80:     End Try
    End Sub

    ''' <summary>
    ''' Climbs the outline from a task to the first task, itself included, that has EVT MW or MWPC
    ''' or sits at the top outline level, where its parent has index 0. The BRIDEVIK export compares
    ''' the UID of the result with the most recent MW or MWPC summary to decide whether a milestone
    ''' belongs to it. For a milestone under summary S with no EVT, under MW summary M, the climb
    ''' moves to S, which is neither MW nor top level, then to M, which has EVT MW and is returned.
    ''' </summary>
    Private Function FindHighestMilestoneParent(Task As Microsoft.Office.Interop.MSProject.Task) As Microsoft.Office.Interop.MSProject.Task

10:     If Task.OutlineParent.Index = 0 Or Task.GetField(lEVTFld) = "MW" Or Task.GetField(lEVTFld) = "MWPC" Then
20:         FindHighestMilestoneParent = Task
30:     Else
40:         FindHighestMilestoneParent = Task.OutlineParent
50:         If Task.OutlineParent.Summary Then FindHighestMilestoneParent = FindHighestMilestoneParent(Task.OutlineParent)
60:     End If

    End Function

    ''' <summary>
    ''' Grows the array by one with ReDim Preserve. Nothing means no issues, which is what both
    ''' exports test before writing or showing the grid. The UID arrives as text and is converted
    ''' with CLng; ImportStatus hands "0" for a UID cell that is not a number.
    ''' </summary>
    Private Sub AddIssue(ByRef Issues() As LogicIssue, ByVal sType As String, ByVal sUID As String, ByVal sCause As String)
        Const sProcName As String = "AddIssue"

10:     Try
20:         Dim iIssue As Long

30:         If Issues Is Nothing Then
40:             iIssue = 0
50:         Else
60:             iIssue = UBound(Issues) + 1
70:         End If

80:         ReDim Preserve Issues(iIssue)

90:         Issues(iIssue).UID = CLng(sUID)
100:        Issues(iIssue).Type = sType
110:        Issues(iIssue).Cause = sCause

120:    Catch ex As Exception
130:        ShowRuntimeError(Me, sApp, sProcName, Err.Erl, Err.Number, Err.Description)
140:        Me.Close()
150:    End Try
    End Sub

    ''' <summary>
    ''' Ascending order by UID for Array.Sort. Array.Sort does not keep the order of equal keys, so
    ''' several issues of one task may show in any order among themselves.
    ''' </summary>
    Private Function CompareIssueUID(ByVal logicIssue1 As LogicIssue, ByVal logicIssue2 As LogicIssue) As Integer
        Return logicIssue1.UID.CompareTo((logicIssue2.UID))
    End Function

    ''' <summary>
    ''' Array.Sort works on the array instance the caller passed, so the caller's array ends up
    ''' sorted too. The grid is cleared first, so it shows only this run's issues.
    ''' </summary>
    Private Sub PopulateIssues(ByVal IssueList() As LogicIssue)
        Const sProcName As String = "PopulateIssues"

10:     Try
20:         Dim iRowIndex As Integer
30:         Dim oRow As DataGridViewRow
            Dim iIssueIndex As Long

            Me.dgvIssues.Rows.Clear()
40:         Array.Sort(IssueList, AddressOf CompareIssueUID)

50:         For iIssueIndex = LBound(IssueList) To UBound(IssueList)
60:             iRowIndex = Me.dgvIssues.Rows.Add()
70:             oRow = Me.dgvIssues.Rows.Item(iRowIndex)
80:             oRow.Cells("colUID").Value = IssueList(iIssueIndex).UID.ToString
90:             oRow.Cells("colType").Value = IssueList(iIssueIndex).Type
100:            oRow.Cells("colError").Value = IssueList(iIssueIndex).Cause
110:        Next

120:    Catch ex As Exception
130:        ShowRuntimeError(Me, sApp, sProcName, Err.Erl, Err.Number, Err.Description)
140:        Me.Close()
150:    End Try
    End Sub

    ''' <summary>
    ''' Enlarges the form so the issue grid below the controls shows, and moves the format label,
    ''' combo and run button to their places in the wide layout; these pixel values belong to the
    ''' designer layout and must change with it.
    ''' </summary>
    Private Sub ExpandForm()
        Me.Size = New Drawing.Size(588, 446)
        lblExpFmt.Location = New Point(181, 17)
        cbExpFormat.Location = New Point(262, 14)
        btnRun.Location = New Point(184, 41)
    End Sub

    ''' <summary>
    ''' Compact layout set before each run: the form is cut down to the mode controls, which hides
    ''' the grid, and the three controls move back to their positions there.
    ''' </summary>
    Private Sub ContractForm()
        Me.Size = New Drawing.Size(383, 141)
        lblExpFmt.Location = New Point(88, 12)
        cbExpFormat.Location = New Point(169, 9)
        btnRun.Location = New Point(91, 36)
    End Sub
End Class
