Option Explicit On
Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System

Public Class frmOthSettings
    Private objProject As Object 'Object variable for the COM instance
    Private Structure MyIndex 'Structure to house information about the dropdowns to be tested against when saving
        ''' <summary>
        ''' For a combobox this is SelectedIndex, which is -1 when nothing is selected. For the
        ''' checkbox it is Checked stored as an Integer: True becomes -1 and False becomes 0.
        ''' </summary>
        Dim SelIndex As Integer
        Dim Name As String
    End Structure

    ''' <summary>
    ''' Every profile section is named with this prefix, for example "Profile: Default Profile". The
    ''' listing code strips it, and CreateDefaultProfile spells it out in full.
    ''' </summary>
    Public Shared ReadOnly Property PROFTAG As String 'Text to place on the front of the profile group when saving
        Get
            Return "Profile: "
        End Get
    End Property

    Public Shared ReadOnly Property OTHSETTINGS_SAVE As String 'Location of registry settings
        Get
            Return "SharedFlds_OthUtils"
        End Get
    End Property

    Private Const sApp As String = "Other Utilities - Settings" 'Name of the application for the title bar/messageuser procedures.

    Private bSettingsSaved As Boolean 'True if the settings are saved upon exiting, False if the user opts to close and discards changes
    ''' <summary>
    ''' Sized 0 to 100 only as an upper bound. SaveIndexes shrinks it with ReDim Preserve to the
    ''' controls it tracks, and CheckForChanges walks whatever length remains. With this layout that
    ''' is seven entries: the six field comboboxes and the restore-filter checkbox.
    ''' </summary>
    Private inxIndexes(0 To 100) As MyIndex 'Array that houses properties of all comboboxes and checkboxes.
    ''' <summary>
    ''' Set on every error path just before Close, so FormClosing does not run CheckForChanges or
    ''' SaveSettings on a form that has already failed.
    ''' </summary>
    Private bForceClose As Boolean 'If True, skips the onFormClosing procedure to prevent hanging
    ''' <summary>
    ''' Holds the profile being edited. The profile switch saves pending changes under this name
    ''' rather than the newly selected one.
    ''' </summary>
    Private sCurrProf As String 'Will equal the profile in the dropdopdown at all times. Allows comparison in some procedures to make changes
    Private Function CheckForChanges() As Boolean
        'This procedure will look through each combobox and checkbox and determine if the selected index remains the same as when the
        'form was first launced. It will return "True" if there are differences found, or "False" if not.

        Dim i As Integer 'Counter for the number of settings to check
        Dim cbInspect As ComboBox 'Object variable for dropdown control

10:
20:
30:
        ' Each handler in this class follows the same pattern. It reports the error, sets
        ' bForceClose so the closing handler does not prompt or save, and closes the form. Here
        ' the function then returns False.
        Try

40:         CheckForChanges = False

50:         For i = LBound(inxIndexes) To UBound(inxIndexes)
                'Loop through all elements in the array to test the index against the current control

60:             If TypeOf Me.Controls(inxIndexes(i).Name) Is ComboBox Then
                    'If the control is a dropdown, set the dropdown variable to the current control and test
                    'the selected index against the saved value
                    'If they differ, set the result to True

70:                 cbInspect = CType(Me.Controls(inxIndexes(i).Name), ComboBox)

80:                 If cbInspect.SelectedIndex <> inxIndexes(i).SelIndex Then
90:                     CheckForChanges = True

100:
                    End If

110:
                Else
                    'If it is not a combobox, test if the current control is the checkbox restorefilter.
                    'If the state differs from the saved state, set the result to True

120:                If inxIndexes(i).Name = ckRestoreFilter.Name And Not ckRestoreFilter.Checked = inxIndexes(i).SelIndex Then
130:                    CheckForChanges = True

140:
                    End If

150:
                End If

160:
            Next i

170:
        Catch ex As Exception
180:        MessageUser.ShowRuntimeError(Me, sApp, "CheckForChanges", Err.Erl, Err.Number, Err.Description)

190:        Me.bForceClose = True

200:        Me.Close()

210:
        End Try
    End Function
    Private Sub SaveIndexes()
        'This procedure's job is to save the indexes of all dropdowns and checkboxes in the array inxIndexes so they can be tested against
        'later to see if changes have occured.

        Dim ctlTemp As Control 'Object variable for each control in the Controls array
        Dim cbCurr As ComboBox 'Object variable for dropdown control
        Dim icCount As Integer 'Counter for index in the array to be populated, incremented within the looping of the combobox

10:
20:
30:     icCount = -1

40:
        ' Every top-level control tagged SaveIndex must be a ComboBox, or the cast below throws.
        ' Both checkboxes carry the same tag but sit inside the group box, so this loop over
        ' Me.Controls never reaches them. The restore-filter state is appended by hand after the
        ' loop.
        Try

50:         For Each ctlTemp In Me.Controls

60:             If ctlTemp.Tag = "SaveIndex" Then
                    'For each instance of a control that has a tag of saveindex, typecast into a combobox and set the index
                    'equal to the the control's index and increment the count for the index in the array to be populated

70:                 cbCurr = CType(ctlTemp, ComboBox)

80:                 icCount += 1

90:                 inxIndexes(icCount).SelIndex = cbCurr.SelectedIndex

100:                inxIndexes(icCount).Name = cbCurr.Name

110:
                End If

120:
            Next ctlTemp

130:        icCount += 1

140:        inxIndexes(icCount).SelIndex = ckRestoreFilter.Checked
150:        inxIndexes(icCount).Name = ckRestoreFilter.Name

160:        ReDim Preserve inxIndexes(0 To icCount)
170:
        Catch ex As Exception
180:        MessageUser.ShowRuntimeError(Me, sApp, "SaveIndexes", Err.Erl, Err.Number, Err.Description)

190:        Me.bForceClose = True

200:        Me.Close()

210:
        End Try
    End Sub
    ''' <summary>
    ''' Nothing is written unless all six fields are filled and no field is repeated. Checkboxes are
    ''' stored as CInt(Checked), which is -1 or 0. A blank sProfile saves under the name shown in
    ''' cbProfile. The profile switch passes the previous name because the dropdown already shows
    ''' the new one. On success this also records the last used profile and makes the saved state
    ''' the new baseline for CheckForChanges.
    ''' </summary>
    Private Function SaveSettings(Optional ByVal sProfile As String = "") As Boolean
        'This function will save all the setting to the registry if there are no problems. It will return 'True' if everything is
        'successful, and 'False' if there are errors.
        Dim i As Integer, j As Integer 'Counters for the loop that ensure values are not repeated
10:
20:
30:
        ' Every pair is compared, so choosing Text5 for both the empty-field marker and major
        ' events is rejected. "Not Applicable" exists only in the exemption list, and it is the
        ' one value allowed to repeat.
        Dim sValues(0 To 5) As String 'Array that houses all values that need to be checked for duplication

40:
        Try

50:         SaveSettings = True

60:         sValues(0) = cbCAMPC.Text

70:         sValues(1) = cbMjrEvents.Text

80:         sValues(2) = cbTag.Text

90:         sValues(3) = cbEVT.Text

100:        sValues(4) = cbEmptyDate.Text

110:        sValues(5) = cbExempt.Text

120:        For i = LBound(sValues) To UBound(sValues)
                'Loop through each field name and check for duplicate values
                'If a duplicate exists, show an error to the user and set SaveSettings to
                'false to dump out

130:            If sValues(i) = "" Then
140:                MessageUser.ShowError(Me, "A setting was left blank, and your changes will not be saved. Please fill in all settings and try again.", "BRIDEVIK Utilities Settings")
150:                SaveSettings = False
                    Exit Function
                End If

170:            For j = LBound(sValues) To UBound(sValues)
180:                If j <> i Then
190:                    If sValues(i) = sValues(j) And Not sValues(i) = "Not Applicable" Then
200:                        MessageUser.ShowError(Me, "The same Project field was listed for more than one setting. Please list a unique field for each setting and try again.", "BRIDEVIK Utilities Settings")
210:                        SaveSettings = False
                            Exit Function
                        End If
230:
                    End If
240:
                Next j
250:
            Next i

260:        If sProfile = "" Then
270:            sProfile = cbProfile.Text
280:
            End If

290:        SaveSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "cbCAMPC", cbCAMPC.Text)
300:        SaveSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "cbTag", cbTag.Text)
310:        SaveSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "cbEmptyDate", cbEmptyDate.Text)
320:        SaveSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "cbMjrEvents", cbMjrEvents.Text)
330:        SaveSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "cbEVT", cbEVT.Text)
340:        SaveSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "cbExempt", cbExempt.Text)
350:        SaveSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "ckRestoreFilter", CInt(ckRestoreFilter.Checked))
360:        SaveSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "ckAlwaysDisplayNavTasks", CInt(ckAlwaysDisplayNavTasks.Checked))
370:        SaveSetting(OTHSETTINGS_SAVE, "LastUsedProf", "LastUsedProf", sProfile)
380:        SaveIndexes()
390:
        Catch ex As Exception
400:        MessageUser.ShowRuntimeError(Me, sApp, "SaveSettings", Err.Erl, Err.Number, Err.Description)
410:        SaveSettings = False
420:        Me.bForceClose = True
430:        Me.Close()
440:
        End Try
    End Function
    ''' <summary>
    ''' The registry path opened here is where VB's SaveSetting stores sections under HKCU, so it
    ''' must stay in step with OTHSETTINGS_SAVE. Only subkeys containing PROFTAG with a non-empty
    ''' remainder are listed, which keeps the LastUsedProf section out of the profile list. The
    ''' empty-date list holds 30 entries: i = 1 to 10 gives Date1 to Date10, i = 11 gives Start1,
    ''' and i = 21 gives Finish1.
    ''' </summary>
    Private Sub PopulateDropDowns()
        'This procedure will load the contents for all the combo boxes, and
        'create the profile name dropdown

        Dim i As Integer 'Counter for the loops that populate the dropdowns    
        Dim rkCurr As RegistryKey 'Registry key to house settings in order to populate the Profile combobox
        Dim sTemp As String 'Temp value of each registry subkey in the key (of the current profile being tested)

10:
20:
30:
40:
        Try

50:         For i = 1 To 20
                'Populate all the number fields
60:             cbCAMPC.Items.Add(Me.GetFieldDisplayText("Number" & i))
70:
            Next i

80:         cbExempt.Items.Add("Not Applicable")

90:         cbExempt.Items.Add("Notes")

100:        For i = 1 To 30
110:            cbTag.Items.Add(Me.GetFieldDisplayText("Text" & i))

120:            cbMjrEvents.Items.Add(Me.GetFieldDisplayText("Text" & i))

130:            cbEVT.Items.Add(Me.GetFieldDisplayText("Text" & i))

140:            cbExempt.Items.Add(Me.GetFieldDisplayText("Text" & i))

                'First 10 drop downs are dates, last 20 are start/finish
150:            If i <= 10 Then cbEmptyDate.Items.Add(Me.GetFieldDisplayText("Date" & i))

160:            If i > 10 And i <= 20 Then cbEmptyDate.Items.Add(Me.GetFieldDisplayText("Start" & i - 10))

170:            If i > 20 And i <= 30 Then cbEmptyDate.Items.Add(Me.GetFieldDisplayText("Finish" & i - 20))

180:
            Next i

190:        rkCurr = Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\" & OTHSETTINGS_SAVE)

200:        If rkCurr Is Nothing Then
                'If the registry key doesn't exist, create the default profile
210:            CreateDefaultProfile()

                'Set the reg key object to the settings table to use in the next step
220:            rkCurr = Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\" & OTHSETTINGS_SAVE)

230:
            End If

240:        For Each sTemp In rkCurr.GetSubKeyNames
                'Loop through all distinct profile names and add them to the dropdown
250:            If InStr(1, sTemp, PROFTAG, CompareMethod.Text) > 0 And Len(Replace(sTemp, PROFTAG, "", Compare:=CompareMethod.Text)) > 0 Then
260:                cbProfile.Items.Add(Replace(sTemp, PROFTAG, "", Compare:=CompareMethod.Text))

270:
                End If

280:
            Next sTemp


290:        rkCurr.Close()
300:

        Catch ex As Exception
310:        MessageUser.ShowRuntimeError(Me, sApp, "PopulateDropdowns", Err.Erl, Err.Number, Err.Description)
320:        Me.bForceClose = True
330:        Me.Close()
340:
        End Try
    End Sub
    ''' <summary>
    ''' Runs only when the settings key is missing, before any item is selected, so the field values
    ''' are written as empty strings and the checkbox as 0. The section name must equal PROFTAG
    ''' &amp; "Default Profile". ckAlwaysDisplayNavTasks is not written here, and GetSettings falls
    ''' back to False for it.
    ''' </summary>
    Private Sub CreateDefaultProfile()
        'This sub will create a default profile if settings aren't found in the registry. This
        'will happen for first-time use by the user or if the user blows away the registry.

        SaveSetting(OTHSETTINGS_SAVE, "Profile: Default Profile", "cbCAMPC", cbCAMPC.Text)
        SaveSetting(OTHSETTINGS_SAVE, "Profile: Default Profile", "cbTag", cbTag.Text)
        SaveSetting(OTHSETTINGS_SAVE, "Profile: Default Profile", "cbEmptyDate", cbEmptyDate.Text)
        SaveSetting(OTHSETTINGS_SAVE, "Profile: Default Profile", "cbMjrEvents", cbMjrEvents.Text)
        SaveSetting(OTHSETTINGS_SAVE, "Profile: Default Profile", "cbEVT", cbEVT.Text)
        SaveSetting(OTHSETTINGS_SAVE, "Profile: Default Profile", "cbExempt", cbExempt.Text)
        SaveSetting(OTHSETTINGS_SAVE, "Profile: Default Profile", "ckRestoreFilter", CInt(ckRestoreFilter.Checked))
    End Sub
    ''' <summary>
    ''' When no profile is passed, the last used profile is loaded. If bCheckTag is set, the
    ''' schedule's profile tag overrides it, but only when that profile exists in the registry. A
    ''' missing combobox value clears the selection. Checkbox strings such as "-1", "0" or the
    ''' default "False" are converted to Boolean.
    ''' </summary>
    Private Sub GetSettings(Optional ByVal sProfile As String = "", Optional ByVal bCheckTag As Boolean = False)
        'This procedure populates the form values based on the profile that is passed in. If no profile is
        'passed in, then the Last Used Profile setting in the registry is looked up and used. The parameter
        'bCheckTag is used to dictate if the tag should be taken into account when loading settings.

        Dim sTemp, sProfTemp As String 'Temp setting gotten from registry, temp profile value for tag stored on file

10:
20:
30:
        Try

40:         If sProfile = "" Then
                'If no profile was passed in, use last used profile
50:             sTemp = GetSetting(OTHSETTINGS_SAVE, "LastUsedProf", "LastUsedProf", "")

                'If the sub is meant to check for the Tag, handle it here.
60:             If bCheckTag Then
70:                 sProfTemp = AddinModule.CurrentInstance.GetProfileTag()
80:                 If ProfExists(sProfTemp) Then
                        'If the Tag is found in the registry, have that define the profile instead of the LastUsedProfile.
90:                     sTemp = sProfTemp
100:

                    End If
110:
                End If

                'If the registry text is empty, set the dropdown text to be "Default Profile".
                'Otherwise, set it the the text that was returned from the given registry field
120:            If sTemp = "" Then
130:                cbProfile.SelectedIndex = cbProfile.FindStringExact("Default Profile")
140:
                Else
150:                cbProfile.SelectedIndex = cbProfile.FindStringExact(Replace(sTemp, PROFTAG, ""))
160:                If cbProfile.SelectedItem = "" Then
                        ' A saved name with no matching list entry leaves SelectedItem as Nothing,
                        ' which VB compares equal to an empty string. In that case the default
                        ' profile is used.
                        cbProfile.SelectedIndex = cbProfile.FindStringExact("Default Profile")
170:
                    End If
180:
                End If

                'Set the private variable of the current profile to avoid constantly calling the dropdown and comparing values later
190:            sCurrProf = cbProfile.SelectedItem

                'Set the passed in sProfile value to the currently selected profile
200:            sProfile = sCurrProf
210:
            End If


            'When called, this procedure will grab the value from the registry for each control and
            'set the control's value according to the registry information.

220:        sTemp = GetSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "cbCAMPC", "")

230:        If sTemp <> "" Then
240:            cbCAMPC.Text = sTemp
250:
            Else
260:            cbCAMPC.SelectedIndex = -1
270:
            End If

280:        sTemp = GetSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "cbTag", "")

290:        If sTemp <> "" Then
300:            cbTag.Text = sTemp
310:
            Else
320:            cbTag.SelectedIndex = -1
330:
            End If

340:        sTemp = GetSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "cbEVT", "")

350:        If sTemp <> "" Then
360:            cbEVT.Text = sTemp
370:
            Else
380:            cbEVT.SelectedIndex = -1
390:
            End If

400:        sTemp = GetSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "cbMjrEvents", "")

410:        If sTemp <> "" Then
420:            cbMjrEvents.Text = sTemp
430:
            Else
440:            cbMjrEvents.SelectedIndex = -1
450:
            End If

460:        sTemp = GetSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "cbEmptyDate", "")

470:        If sTemp <> "" Then
480:            cbEmptyDate.Text = sTemp
490:
            Else
500:            cbEmptyDate.SelectedIndex = -1
510:
            End If

520:        sTemp = GetSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "cbExempt", "")

530:        If sTemp <> "" Then
540:            cbExempt.Text = sTemp
550:
            Else
560:            cbExempt.SelectedIndex = -1
570:
            End If

580:        sTemp = GetSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "ckRestoreFilter", "False")

590:        ckRestoreFilter.Checked = sTemp

600:        sTemp = GetSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "ckAlwaysDisplayNavTasks", "False")

610:        ckAlwaysDisplayNavTasks.Checked = sTemp

620:
        Catch ex As Exception
630:        MessageUser.ShowRuntimeError(Me, sApp, "GetSettings", Err.Erl, Err.Number, Err.Description)

640:        Me.bForceClose = True

650:        Me.Close()

660:
        End Try
    End Sub
    ''' <summary>
    ''' Returns the field name, with the custom name in brackets when one is set, for example "Text5
    ''' (Status)". Saved settings hold this display text, so a saved value matches a list entry only
    ''' while that field's custom name stays the same. COM or null failures return "ERROR" instead
    ''' of closing the form.
    ''' </summary>
    Private Function GetFieldDisplayText(ByVal sField As String) As String
        'This procedure takes a field number and will return the text of the field and the custom display name
        'if available.

        Dim sTemp As String 'Temp value for storing custom display name for a field
10:
20:
        Try

30:         sTemp = objProject.CustomFieldGetName(objProject.FieldNameToFieldConstant(sField))

40:         If sTemp <> "" Then
                'If the user has entered a custom name, then this section will display the 
                'custom name.
50:             GetFieldDisplayText = sField & " (" & sTemp & ")"
60:
            Else
70:             GetFieldDisplayText = sField
80:
            End If

90:
        Catch ex As NullReferenceException
            'If the field number isn't found in the array (Ex. registry value is not 'text' and
            'Number##' string, prevent an error and just return "Error"
100:        GetFieldDisplayText = "ERROR"

        Catch ex As System.Runtime.InteropServices.COMException
            'If the field number isn't found in the array (Ex. registry value is not 'text' and
            'Number##' string, prevent an error and just return "Error"
120:        GetFieldDisplayText = "ERROR"

        Catch ex As Exception
140:        MessageUser.ShowRuntimeError(Me, sApp, "GetFieldDisplayText", Err.Erl, Err.Number, Err.Description)
150:        Me.bForceClose = True
160:        Me.Close()
170:
        End Try
    End Function
    ''' <summary>
    ''' If validation fails, the form stays open so the user can correct the fields.
    ''' </summary>
    Private Sub btnSaveSettings_Click(sender As Object, e As EventArgs) Handles btnSaveSettings.Click
        'If settings are successfully saved, close the form
        If SaveSettings() Then Me.Close()
    End Sub
    ''' <summary>
    ''' bForceClose skips the unsaved-changes prompt after an error path has already reported a
    ''' failure. A save refused for a blank or repeated field keeps the form open with the edits.
    ''' The Finally block sets DialogResult to Abort, even if the prompt or the save throws,
    ''' but only when the Project object exists.
    ''' </summary>
    Private Sub frmOthSettings_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'If the user is trying to close the form, verify if they want to save unsaved changes first.

10:
        Try

20:         If Not Me.bForceClose Then

30:             If CheckForChanges() Then

40:                 If MessageUser.GetYesNo(Me, "You have unsaved changes that will be lost upon exiting. Save your changes now?", Me.sApp) = Windows.Forms.DialogResult.Yes Then

50:                     If Not SaveSettings() AndAlso Not Me.bForceClose Then e.Cancel = True

60:
                    End If

70:
                End If

80:
            End If

90:

        Catch ex As Exception
100:        MessageUser.ShowRuntimeError(Me, sApp, "frmOtherSettings_FormClosing", Erl, Err.Number, Err.Description)

110:
        Finally
120:        If Me.objProject IsNot Nothing Then
140:            Me.DialogResult = System.Windows.Forms.DialogResult.Abort

150:
            End If
160:
        End Try
    End Sub
    ''' <summary>
    ''' The lists must be filled before GetSettings selects items by their saved text. SaveIndexes
    ''' must run last so the loaded profile becomes the baseline. ActiveWindow raises a
    ''' COMException when no schedule is open, and that case is reported as no open schedule.
    ''' </summary>
    Private Sub frmOthSettings_Load(sender As Object, e As EventArgs) Handles Me.Load
10:
20:
        Try

30:         If Me.objProject Is Nothing Then Me.objProject = AddinModule.CurrentInstance.HostApplication
40:
            Dim sTitle As String = objProject.ActiveWindow.Caption
50:         Me.bSettingsSaved = False

60:         PopulateDropDowns()

70:         GetSettings(, True)
80:         SaveIndexes()
90:
        Catch ex As COMException
100:        MessageUser.ShowError(Me, "You must have a valid schedule open to use the utilities.", sApp)
110:        Me.bForceClose = True

120:        Me.Close()
130:
        Catch ex As Exception
140:        MessageUser.ShowRuntimeError(Me, sApp, "frm_Settings_Load", Err.Erl, Err.Number, Err.Description)
150:        Me.bForceClose = True

160:        Me.Close()
170:
        End Try
    End Sub
    ''' <summary>
    ''' The new profile exists only in the dropdown until it is saved. The duplicate check looks at
    ''' the registry, not the list. With two profiles listed, the suggested name is "Profile3",
    ''' because + binds tighter than &amp;. Only three comboboxes and the restore filter are
    ''' cleared.
    ''' </summary>
    Private Sub CreateNewProfileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreateNewProfileToolStripMenuItem.Click
        'Create a new profile, given that it isn't a duplicate name
        Dim sProfile As String
10:
20:
        Try

30:         sProfile = InputBox("Enter desired name for the new profile.", sApp, "Profile" & cbProfile.Items.Count + 1)

40:         If sProfile = "" Then
50:             Exit Sub
            End If

            If ProfExists(sProfile) Then
70:             MessageUser.ShowInfo(Me, "Cannot have duplicate profile names", Me.sApp)
80:             Exit Sub
            End If

100:        cbProfile.Items.Add(sProfile)

110:        cbProfile.SelectedIndex = cbProfile.Items.Count - 1

120:        cbCAMPC.SelectedIndex = -1

130:        cbTag.SelectedIndex = -1

140:        cbMjrEvents.SelectedIndex = -1

150:        ckRestoreFilter.Checked = False

160:
170:
        Catch ex As Exception
180:        MessageUser.ShowRuntimeError(Me, sApp, "CreateNewProfileTsmi", Err.Erl, Err.Number, Err.Description)
190:        Me.bForceClose = True
200:        Me.Close()
210:
        End Try
    End Sub
    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
        'Start the save settings procedure
        SaveSettings()
    End Sub
    ''' <summary>
    ''' DeleteSetting removes the whole profile section. Afterwards the default profile is selected,
    ''' recorded as last used and reloaded.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        'Delete a profile given a profile is selected with additional validation
10:
        Try

20:         If MessageUser.GetYesNo(Me, "Are you sure you want to delete this profile?", Me.sApp) = Windows.Forms.DialogResult.Yes Then
30:             If StrComp(cbProfile.Text, "Default Profile", CompareMethod.Text) <> 0 Then
40:                 DeleteSetting(OTHSETTINGS_SAVE, PROFTAG & cbProfile.Text)
50:                 cbProfile.Items.Remove(cbProfile.Items(cbProfile.SelectedIndex))
60:                 cbProfile.SelectedIndex = cbProfile.FindStringExact("Default Profile")

70:                 SaveSetting(OTHSETTINGS_SAVE, "LastUsedProf", "LastUsedProf", "Default Profile")
80:                 GetSettings("Default Profile")
90:
                Else
100:                MessageUser.ShowInfo(Me, "Cannot delete the default profile.", Me.sApp)
110:
                End If

120:
            End If

130:
        Catch ex As Exception
140:        MessageUser.ShowRuntimeError(Me, sApp, "DeleteTsmi", Err.Erl, Err.Number, Err.Description)
150:        Me.bForceClose = True
160:        Me.Close()
170:
        End Try

    End Sub
    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        'Exit the form by calling the closing sub
        Me.Close()
    End Sub
    Private Sub RenameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RenameToolStripMenuItem.Click
        'Change the profile name in the combobox and resave it in the registry with the new name - runs several checks to verify no
        'duplicate files are created
        Dim sNewProfile As String, sOldProfile As String
10:
20:
30:
        Try

40:         If StrComp(cbProfile.SelectedItem, "Default Profile", CompareMethod.Text) = 0 Then
50:             MessageUser.ShowInfo(Me, "Cannot rename the default profile", Me.sApp)
60:             Exit Sub
            End If

80:         sOldProfile = cbProfile.SelectedItem
90:         sNewProfile = InputBox("Enter the new name for the selected list.", sApp, cbProfile.SelectedItem)

100:        If sNewProfile = "" Then
110:            Exit Sub
            End If

            If ProfExists(sNewProfile) Then

130:            MessageUser.ShowInfo(Me, "Cannot have duplicate profile names", Me.sApp)
140:            Exit Sub
            Else
                ' The order matters. First the current edits are saved under the old name. Then
                ' the list entry is swapped and the new name selected, and the old profile is
                ' reloaded and saved again, now under the new name, because cbProfile.Text shows
                ' it. The old registry section is deleted only after the copy exists.
                If SaveSettings() Then
                    ' Removing the entry before adding the new one leaves the new name last, so
                    ' Count - 1 selects it.
                    cbProfile.Items.RemoveAt(cbProfile.SelectedIndex)
160:                cbProfile.Items.Add(sNewProfile)
170:                cbProfile.SelectedIndex = cbProfile.Items.Count - 1
180:                GetSettings(sOldProfile)
190:                SaveSettings()
200:                sCurrProf = sNewProfile
210:                DeleteSetting(OTHSETTINGS_SAVE, PROFTAG & sOldProfile)
220:
                End If

            End If

230:
        Catch ex As Exception
240:        MessageUser.ShowRuntimeError(Me, sApp, "RenameTsmi", Err.Erl, Err.Number, Err.Description)
250:        Me.bForceClose = True
260:        Me.Close()
270:
        End Try
    End Sub
    ''' <summary>
    ''' This also fires when code sets SelectedItem or SelectedIndex, as GetSettings, Delete, Rename
    ''' and Create New Profile do. Unsaved edits are saved under sCurrProf, which still holds the
    ''' profile being left.
    ''' </summary>
    Private Sub cbProfile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbProfile.SelectedIndexChanged
        'This procedure will test for changes when the cbProfile dropdown is changed and prompt the user to save to their current profile,
        'load another profile without saving, don't load the selected profile, or return to form. Gets settings, and runs all checks.
10:
        Try

20:         If CheckForChanges() Then
30:             If MessageUser.GetYesNo(Me, "You have unsaved changes in the current profile. Would you like to save now?", Me.sApp) = Windows.Forms.DialogResult.Yes Then
40:                 SaveSettings(sCurrProf)
50:
                End If
            End If

60:         SaveSetting(OTHSETTINGS_SAVE, "LastUsedProf", "LastUsedProf", cbProfile.Text)
70:         GetSettings(cbProfile.SelectedItem)
            sCurrProf = cbProfile.SelectedItem
80:         SaveIndexes()
90:

100:
        Catch ex As Exception
110:        MessageUser.ShowRuntimeError(Me, sApp, "cbProfile_SelectIndexChanged", Err.Erl, Err.Number, Err.Description)
120:        Me.bForceClose = True
130:        Me.Close()
140:

        End Try
    End Sub
    ''' <summary>
    ''' Matches subkey names ignoring case, so a name passes if PROFTAG &amp; name equals an existing
    ''' section in any case. When the settings key is absent, it returns False.
    ''' </summary>
    Private Function ProfExists(ByVal sProfileName As String)
        'If the profile name already exists in the registry, return True, otherwise return False
        ProfExists = False

        Dim rkCurr As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\" & OTHSETTINGS_SAVE)
        If rkCurr IsNot Nothing Then
            Dim sTemp As String
            For Each sTemp In rkCurr.GetSubKeyNames
                If StrComp(PROFTAG & sProfileName, sTemp, CompareMethod.Text) = 0 Then
                    ProfExists = True
                    rkCurr.Close()
                    Exit Function
                End If
            Next sTemp
            rkCurr.Close()
        End If
    End Function
End Class
