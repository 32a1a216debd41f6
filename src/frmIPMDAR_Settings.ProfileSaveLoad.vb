Imports Microsoft.Office.Interop

Partial Public Class frmIPMDAR_Settings
    Inherits System.Windows.Forms.Form

#Region "Private Constants & Variables"
    Private Const SAVETAG As String = "SaveControlValue"

#End Region

#Region "Private Functions"
    ''' <summary>
    ''' Adds every ComboBox under oContainer except cbSecurityMarking, tagged or not; SaveSettings
    ''' filters by tag later. The array only grows, so a second call over the same container lists
    ''' each ComboBox again. A ComboBox is never searched for children.
    ''' </summary>
    Private Sub GatherDropdowns(ByVal oContainer As Control)
17170:  Dim i As Integer
17180:  Const PROCEDURE_NAME As String = "GatherDropdowns"

        ' On any error the form shows it, sets bForceClose and closes. The other procedures with a
        ' Try do the same.
        Try
17190:      For Each c As Control In oContainer.Controls
17200:          If (TypeOf c Is ComboBox) And (c.Name <> "cbSecurityMarking") Then
                    'Gather the index for the ComboBox appropriately
17210:              If cbToPopulate Is Nothing Then
17220:                  i = 0
17230:
                    Else
17240:                  i = cbToPopulate.Length
17250:
                    End If

                    'Add the ComboBox to the array
17260:              ReDim Preserve cbToPopulate(i)
17270:              cbToPopulate(i) = CType(c, ComboBox)

                    'Increment the counter
17280:              i += 1
17290:
                ElseIf c.HasChildren Then
17300:              GatherDropdowns(c)
17310:
                End If
17320:
            Next
17330:
        Catch ex As Exception
17340:      MessageUser.ShowRuntimeError(Me, sApp, PROCEDURE_NAME, Erl, Err.Number, Err.Description)
17350:      bForceClose = True
17360:      Me.Close()
17370:
        End Try

    End Sub

    ''' <summary>
    ''' Writes the current Text of every tagged control (a check box's checked state, as SaveSettings
    ''' writes it) under "Profile: Default Profile". There is
    ''' no Try here, so errors reach the caller.
    ''' </summary>
    Private Sub CreateDefaultProfile(ByRef oContainer As Control)

        ' This must match the fallback name used in GetCurrentProfile.
        Dim sDefaultProfileName As String = "Default Profile"

        For Each c As Control In oContainer.Controls
            ' InStr matches anywhere in the Tag, so any Tag containing SAVETAG marks the control
            ' as saved.
            If InStr(c.Tag, SAVETAG) > 0 Then
                ' SaveSetting stores the value under the current user's VB and VBA Program
                ' Settings key. The section is PROFTAG followed by the profile name.
                SaveSetting("IPMDAR_Settings", PROFTAG & sDefaultProfileName, c.Name, If(TypeOf c Is CheckBox, CType(c, CheckBox).Checked.ToString, c.Text))
            ElseIf c.HasChildren Then
                CreateDefaultProfile(c)
            End If
        Next

    End Sub

    ''' <summary>
    ''' The profile is chosen in this order: the project's tagged profile when bCheckTag is set and
    ''' ProfExists accepts it, then LastUsedProf, then "Default Profile". Replace strips the
    ''' "Profile: " prefix, so both prefixed and bare stored names work.
    ''' </summary>
    Private Function GetCurrentProfile(Optional ByVal bCheckTag As Boolean = False) As String
        'This function checks for the "LastUsedProf" setting and uses the value
        ' it finds to set the appropriate profile as the active profile. If this
        ' setting is not found it selects the "Default Profile".
17470:  Dim sReturn As String
17480:  Dim sProfToUse As String
17490:  Dim sTaggedProf As String

        Const PROCEDURE_NAME As String = "GetCurrentProfile"

        Try
17500:      sReturn = ""

            'Check the .ipproj file's Tag for an associated Profile
17510:      sProfToUse = GetSetting("IPMDAR_Settings", "LastUsedProf", "LastUsedProf", "")
17520:      If bCheckTag Then
17530:          sTaggedProf = AddinModule.CurrentInstance.GetProfileTag
17540:          If IPMDAR_Common.ProfExists(sTaggedProf) Then
17550:              sProfToUse = sTaggedProf
17560:
                End If
17570:
            End If

            'Load the profile's controls.
            ' FindStringExact ignores case, as the registry does: Mono's registry lists
            ' "Profile: Default Profile" as "profile: default profile".
17580:      If sProfToUse = "" Then
17590:          cbProfile.SelectedIndex = cbProfile.FindStringExact("Default Profile")
17600:
            Else
17610:          cbProfile.SelectedIndex = cbProfile.FindStringExact(Replace(sProfToUse, PROFTAG, ""))
17620:          If cbProfile.SelectedItem = "" Then
                    ' A name not in the list leaves SelectedItem as Nothing, which compares equal
                    ' to "" here, so an unknown profile falls back to the default.
                    cbProfile.SelectedIndex = cbProfile.FindStringExact("Default Profile")
17630:
                End If
17640:
            End If
17650:      sReturn = cbProfile.SelectedItem
17660:
        Catch ex As Exception
17670:      sReturn = ""
17680:      MessageUser.ShowRuntimeError(Me, sApp, PROCEDURE_NAME, Erl, Err.Number, Err.Description)
17690:      bForceClose = True
17700:      Me.Close()
17710:
        End Try

        ' Returns "" after an error. By then the form is already closing.
        Return sReturn

    End Function

    ''' <summary>
    ''' A profile name given by the caller is used as is. Otherwise GetCurrentProfile resolves it
    ''' once, and the resolved name is passed down to nested containers. A value that is missing
    ''' from the registry reads as "".
    ''' </summary>
    Private Sub LoadSettingsToControls(ByRef oContainer As Control,
                                       Optional ByVal sProfile As String = "",
                                       Optional ByVal bCheckTag As Boolean = False)
        'This function calls itself recursively until all controls in the oContainer
        '   object have been read in and have their values loaded. Controls are read 
        '   only if they are tagged with the proper tag.
17720:  Dim cb As ComboBox
17730:  Dim chk As CheckBox
17740:  Dim sReturn As String
17750:  Dim dtp As DateTimePicker

17760:  Const PROCEDURE_NAME As String = "LoadSettingsToControls"

        ' A ComboBox whose stored text does not take, or reads "(Not Applicable)", is rebuilt from
        ' GetFieldDisplayText. An "ERROR" result shows "(Not Applicable)". Boolean.TryParse writes
        ' False back on failure, so a missing or unreadable value unchecks a CheckBox. A value
        ' that is not a date leaves a DateTimePicker as it was. An empty value leaves a field
        ' textbox unchanged unless IsDefaultTxtBoxValue accepts it.
        Try
            'put any user settings in the controls and format appropriately
17770:      If sProfile = "" Then
17780:          sProfile = GetCurrentProfile(bCheckTag)
17790:
            End If

17800:      For Each c As Control In oContainer.Controls
17810:          If InStr(c.Tag, SAVETAG) > 0 Then
17820:              sReturn = GetSetting("IPMDAR_Settings", PROFTAG & sProfile, c.Name, "")
17830:              If TypeOf c Is ComboBox Then
17840:                  cb = CType(c, ComboBox)
17850:                  cb.Text = sReturn
17860:                  If (cb.Text = "") Or (cb.Text = "(Not Applicable)") Then
                            'Get the display name for the field
17870:                      sReturn = GetFieldDisplayText(sReturn)
17880:                      If sReturn <> "ERROR" Then
17890:                          cb.Text = sReturn
17900:
                            Else
17910:                          cb.Text = "(Not Applicable)"
17920:
                            End If
17930:
                        End If
17940:
                    ElseIf TypeOf c Is TextBox Then
17950:                  If (InStr(c.Name, "ProjField") Or InStr(c.Name, "TaskField")) Then 'Fields
17960:                      If (sReturn <> "") And (Not IsDefaultTxtBoxValue(sReturn)) Then
17970:                          c.Font = fontRegular
17980:                          c.ForeColor = Color.Black
17990:                          c.Text = sReturn
18000:
                            ElseIf IsDefaultTxtBoxValue(sReturn) Then
18010:                          c.Font = fontItalic
18020:                          c.ForeColor = Color.DarkGray
18030:                          c.Text = sReturn
18040:
                            End If
18050:
                        Else ' Non-field textboxes (e.g. PMS Activity ID)
18060:                      c.Text = sReturn
18070:
                        End If
18080:
                    ElseIf TypeOf c Is CheckBox Then
18090:                  chk = CType(c, CheckBox)
18100:                  Boolean.TryParse(sReturn, chk.Checked)
18110:
                    ElseIf TypeOf c Is DateTimePicker Then
18120:                  dtp = CType(c, DateTimePicker)
18130:                  If IsDate(sReturn) Then
18140:                      dtp.Value = CDate(sReturn)
18150:
                        End If
18160:
                    End If
18170:
                ElseIf c.HasChildren Then
18180:              LoadSettingsToControls(c, sProfile)
18190:
                End If
18200:
            Next
18210:
        Catch ex As Exception
18220:      MessageUser.ShowRuntimeError(Me, sApp, PROCEDURE_NAME, Erl, Err.Number, Err.Description)
18230:      bForceClose = True
18240:      Me.Close()
18250:
        End Try

    End Sub

    ''' <summary>
    ''' Snapshots each SAVETAG-tagged control with its value as a string. SaveSettings writes this
    ''' snapshot and CheckForChanges compares against it. Only the top-level call clears the array;
    ''' recursive calls append after UBound, and the caller goes on after what they added.
    ''' </summary>
    Private Sub GetSavedControls(ByVal oContainer As Control,
                                 Optional ByVal bKillCurrentSave As Boolean = False)
        'Recurring this procedure through all controls in the UserForm will get 
        'all controls that are currently saving values, meaning all that are
        'tagged with SAVETAG.
18260:  Const PROCEDURE_NAME As String = "GetSavedControls"
18270:  Dim iArrayCount As Integer
18280:  Dim chk As CheckBox
18290:  Dim dtp As DateTimePicker

        ' A ComboBox value is the text before its first " (". For example, "Text1 (Cost Account)"
        ' is stored as "Text1", while "(Not Applicable)" has no " (" and is kept whole.
        Try
            'If bFirstProfileIndexChange is true then a user-input call
            ' to populate the mySavedControls array is recurring through
            ' the controls on the form before the user can technically
            ' enter data. Do nothing in such a case.
18300:      If bFirstProfileIndexChange Then
18310:          Exit Sub
18320:
            End If

            'Reset counters
18330:      If bKillCurrentSave Then
18340:          mySavedControls = Nothing
18350:          iArrayCount = 0
18360:
            ElseIf Not (mySavedControls Is Nothing) Then
18370:          iArrayCount = UBound(mySavedControls) + 1
18380:
            Else
18390:          iArrayCount = 0
18400:
            End If

            'Save any controls to be saved in the special array
18410:      For Each c As Control In oContainer.Controls
18420:          If InStr(c.Tag, SAVETAG) > 0 Then
18430:              ReDim Preserve mySavedControls(iArrayCount)
18440:              mySavedControls(iArrayCount).Control = c
18450:              mySavedControls(iArrayCount).Name = c.Name
18460:              If TypeOf c Is ComboBox Then
18470:                  If InStr(c.Text, " (") Then
18480:                      mySavedControls(iArrayCount).Value = Strings.Left(c.Text, InStr(c.Text, " (") - 1)
18490:
                        Else
18500:                      mySavedControls(iArrayCount).Value = c.Text
18510:
                        End If
18520:
                    ElseIf TypeOf c Is TextBox Then
18530:                  mySavedControls(iArrayCount).Value = c.Text
18540:
                    ElseIf TypeOf c Is CheckBox Then
18550:                  chk = CType(c, CheckBox)
18560:                  mySavedControls(iArrayCount).Value = chk.Checked.ToString
18570:
                    ElseIf TypeOf c Is DateTimePicker Then
18580:                  dtp = CType(c, DateTimePicker)
18590:                  mySavedControls(iArrayCount).Value = dtp.Value
18600:
                    End If

                    'Increment the counter
18610:              iArrayCount += 1
18620:
                ElseIf c.HasChildren Then 'Recur through containers
18630:              GetSavedControls(c)
                    If Not (mySavedControls Is Nothing) Then iArrayCount = UBound(mySavedControls) + 1
18640:
                End If
18650:
            Next
18660:
        Catch ex As Exception
18670:      MessageUser.ShowRuntimeError(Me, sApp, PROCEDURE_NAME, Erl, Err.Number, Err.Description)
18680:      bForceClose = True
18690:      Me.Close()
18700:
        End Try

    End Sub

    ''' <summary>
    ''' Validates and writes the current profile. Returns False without writing anything when two
    ''' tagged drop-downs name the same field. GatherDropdowns must have filled cbToPopulate first,
    ''' because UBound on Nothing throws and takes the error path.
    ''' </summary>
    Private Function SaveSettings(Optional ByVal sProfile As String = "") As Boolean
        'save the controls in the special array to saveable area
18710:  Dim i As Integer
18720:  Dim j As Integer
        'Instantiate this variable so that it can be made into a 2D array when a value is assigned
        ' to it below.
18730:  Dim strSettings(,) As String = Nothing
18740:  Dim cb As ComboBox
18750:  Dim iComboBoxCount As Integer = 0

18760:  Const PROCEDURE_NAME As String = "SaveSettings"

        ' strSettings is laid out as (name/value, n) because ReDim Preserve can only grow the last
        ' dimension. Row 0 holds the control name and row 1 holds the field with any " (...)"
        ' suffix removed.
        Try
18770:      SaveSettings = True

18780:      For i = 0 To UBound(cbToPopulate)
18790:          cb = cbToPopulate(i)
18800:          If InStr(cb.Tag, SAVETAG) And (cb.Text <> "(Not Applicable)") And (cb.Text <> "") Then 'Can't save something doesn't exist
18810:              ReDim Preserve strSettings(1, iComboBoxCount)
18820:              strSettings(0, iComboBoxCount) = cb.Name
18830:              If InStr(cb.Text, " (") Then
18840:                  strSettings(1, iComboBoxCount) = Strings.Left(cb.Text, InStr(cb.Text, " (") - 1)
18850:
                    Else
18860:                  strSettings(1, iComboBoxCount) = cb.Text
18870:
                    End If
18880:              iComboBoxCount += 1
18890:
                End If
18900:
            Next

            'Check to see if this field is assigned to another custom mapping
18910:      If Not strSettings Is Nothing Then
18920:          For i = LBound(strSettings, 2) To UBound(strSettings, 2)
18930:              For j = LBound(strSettings, 2) To UBound(strSettings, 2)
18940:                  If j <> i Then
18950:                      If (strSettings(1, i) = strSettings(1, j)) And (strSettings(1, i) <> "(Not Applicable)") Then
18960:                          MessageUser.ShowError(Me,
                                                      "The same Project field was listed for more " &
                                                      "than one setting. Please list a unique field " &
                                                      "for each setting and try again.",
                                                      "BRIDEVIK Utilities Settings")
18970:                          SaveSettings = False
                                ' Leaving here skips every SaveSetting call, so the stored profile
                                ' and LastUsedProf keep their earlier values.
                                Exit Function
18980:
                            End If
18990:
                        End If
19000:
                    Next
19010:
                Next
19020:
            End If

            'Save all controls that are saving (including the File->Save dialog controls)
19030:      GetSavedControls(Me, True)
19040:      If sProfile = "" Then
19050:          sProfile = cbProfile.Text
19060:
            End If
19070:      For i = LBound(mySavedControls) To UBound(mySavedControls)
19080:          SaveSetting("IPMDAR_Settings", PROFTAG & sProfile, mySavedControls(i).Name, mySavedControls(i).Value)
19090:
            Next
19100:      SaveSetting("IPMDAR_Settings", "LastUsedProf", "LastUsedProf", sProfile)
19110:
        Catch ex As Exception
19120:      MessageUser.ShowRuntimeError(Me, sApp, PROCEDURE_NAME, Erl, Err.Number, Err.Description)
19130:      SaveSettings = False
19140:      bForceClose = True
19150:      Me.Close()
19160:
        End Try

    End Function

    ''' <summary>
    ''' Puts tagged controls back to their empty state. Field textboxes get italic dark-gray
    ''' placeholder text, the same styling LoadSettingsToControls uses for default values.
    ''' CheckBoxes whose names contain "_Desc" are also disabled. DateTimePickers are left
    ''' untouched.
    ''' </summary>
    Private Sub ClearControlValues(ByRef oContainer As Control)
19170:  Dim cb As ComboBox
19180:  Dim chk As CheckBox
19190:  Dim tb As TextBox

19200:  Const PROCEDURE_NAME As String = "ClearControlValues"

        Try
19210:      For Each c As Control In oContainer.Controls
19220:          If InStr(c.Tag, SAVETAG) Then
19230:              If TypeOf c Is ComboBox Then
19240:                  cb = CType(c, ComboBox)
19250:                  bIgnoreComboBoxIndexChange = True
                        ' When "(Not Applicable)" is present it must be item 0, because index 0 is
                        ' what gets selected. The ignore flag lets the index-change handler skip
                        ' this programmatic change.
                        If cb.Items.Contains("(Not Applicable)") Then
19260:                      cb.SelectedIndex = 0
19270:
                        Else
19280:                      cb.ResetText()
19290:                      cb.SelectedIndex = -1
19300:
                        End If
19310:                  bIgnoreComboBoxIndexChange = False
19320:
                    ElseIf TypeOf c Is TextBox Then
19330:                  tb = CType(c, TextBox)
19340:                  If InStr(tb.Name, "ProjField") Then 'Fields
19350:                      tb.Font = fontItalic
19360:                      tb.ForeColor = Color.DarkGray
19370:                      If InStr(tb.Name, "_Comments") Then
19380:                          tb.Text = "Project Field Comments"
19390:
                            ElseIf InStr(tb.Name, "_Value") Then
19400:                          tb.Text = "Project Field Value"
19410:
                            ElseIf InStr(tb.Name, "_Name") Then
19420:                          tb.Text = "Project Field Name"
19430:
                            End If
19440:
                        ElseIf InStr(tb.Name, "TaskField") Then
19450:                      tb.Font = fontItalic
19460:                      tb.ForeColor = Color.DarkGray
19470:                      If InStr(tb.Name, "_Comments") Then
19480:                          tb.Text = "Task Field Comments"
19490:
                            ElseIf InStr(tb.Name, "_Name") Then
19500:                          tb.Text = "Task Field Name"
19510:
                            End If
19520:
                        Else 'Non-field textboxes (e.g. PMS Activity ID)
19530:                      tb.Text = ""
19540:
                        End If
19550:
                    ElseIf TypeOf c Is CheckBox Then
19560:                  chk = CType(c, CheckBox)
19570:                  chk.Checked = False
19580:                  If InStr(chk.Name, "_Desc") Then
19590:                      chk.Enabled = False
19600:
                        End If
19610:
                    End If
19620:
                ElseIf c.HasChildren() Then
19630:              ClearControlValues(c)
19640:
                End If
19650:
            Next
19660:
        Catch ex As Exception
19670:      MessageUser.ShowRuntimeError(Me, sApp, PROCEDURE_NAME, Erl, Err.Number, Err.Description)
19680:      bForceClose = True
19690:      Me.Close()
19700:
        End Try

    End Sub

    ''' <summary>
    ''' Reports True at the first control whose current value differs from the snapshot. The value
    ''' is normalised the same way as in GetSavedControls, so changing only a " (...)" suffix does
    ''' not count as a change. With no snapshot it returns False.
    ''' </summary>
    Private Function CheckForChanges() As Boolean
19710:  Const PROCEDURE_NAME As String = "CheckForChanges"
19720:  Dim i As Integer
19730:  Dim sCurString As String

        Try
19740:      CheckForChanges = False
19750:      If Not mySavedControls Is Nothing Then
19760:          For i = LBound(mySavedControls) To UBound(mySavedControls)
19770:              If TypeOf mySavedControls(i).Control Is ComboBox Then
19780:                  If InStr(mySavedControls(i).Control.Text, " (") Then
19790:                      sCurString = Strings.Left(mySavedControls(i).Control.Text, InStr(mySavedControls(i).Control.Text, " (") - 1)
19800:
                        Else
19810:                      sCurString = mySavedControls(i).Control.Text
19820:
                        End If
19830:
                    ElseIf TypeOf mySavedControls(i).Control Is TextBox Then
19840:                  sCurString = mySavedControls(i).Control.Text
19850:
                    ElseIf TypeOf mySavedControls(i).Control Is CheckBox Then
19860:                  sCurString = mySavedControls(i).Control.Checked.ToString
19870:
                    ElseIf TypeOf mySavedControls(i).Control Is DateTimePicker Then
19880:                  sCurString = CStr(mySavedControls(i).Control.Value)
19890:
                    Else
19900:                  sCurString = ""
19910:
                    End If
19920:              If sCurString <> mySavedControls(i).Value Then
19930:                  CheckForChanges = True
19940:                  Exit Function
19950:
                    End If
19960:
                Next
19970:
            End If
19980:
        Catch ex As Exception
19990:      MessageUser.ShowRuntimeError(Me, sApp, PROCEDURE_NAME, Erl, Err.Number, Err.Description)
20000:      bForceClose = True
20010:      Me.Close()
20020:
        End Try

    End Function

    ''' <summary>
    ''' Only whether the call throws matters; its result is discarded. Any exception, including one
    ''' for a field without a value list, gives False. The parameter shadows the field of the same
    ''' name.
    ''' </summary>
    Private Function IsLookupField(ByRef objProject As MSProject.Application,
                                   ByVal lFieldID As Long) As Boolean
        'This function is used to accurately determine whether a field
        '  is a text field with a lookup table attached, or another field
        '  type with a lookup table that needs the ID attached.
20030:  Const PROCEDURE_NAME As String = "IsLookupField"
20040:
        Try
20050:      objProject.CustomFieldValueListGetItem(lFieldID, 0, 1).ToString()
20060:      Return True
20070:
        Catch ex As Exception
20080:      Return False
20090:
        End Try

    End Function
#End Region

End Class
