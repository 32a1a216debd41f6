' Holds one IPMDAR report settings profile as public properties, loads it from saved settings, and
' validates it. GetSettingsFromSave walks a form's controls and uses reflection to copy each
' tagged control's saved value into the property its tag names. For a field-name property that has
' a Long twin, it also resolves the MS Project field constant and caches the field's lookup table
' in dictLookupFieldTables. Validate reads the loaded properties and returns numbered error text.
' myProfileName and sNoLongerLookupFields are filled during loading and read during validation, so
' loading must come first.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Reflection
Imports OPDECActCom64
Imports Microsoft.Office.Interop
Imports MSP = Microsoft.Office.Interop.MSProject

Public Class clsIPMDAR_Settings
    ''' <summary>
    ''' Application name passed to GetSetting, so every profile is stored under this one name.
    ''' </summary>
    Const DARSETTINGS_SAVE As String = "IPMDAR_Settings"
    Const SAVETAG As String = "SaveIndex;"
    ''' <summary>
    ''' Prefix of the settings section name; for example, profile "Default" is read from section
    ''' "Profile: Default".
    ''' </summary>
    Const PROFTAG As String = "Profile: "
    ''' <summary>
    ''' Marker inside a control's Tag: a tag such as "Property:sField_WBS" maps that control to the
    ''' sField_WBS property.
    ''' </summary>
    Const PROPTAG As String = "Property:"
    ''' <summary>
    ''' Upper limit on value-list entries read for one lookup field; entries after the 100th are
    ''' never loaded.
    ''' </summary>
    Const LOOKUPENTRYMAX As Integer = 100

    ''' <summary>
    ''' Pipe-separated list of field names whose saved "use description" toggle is on although the
    ''' field no longer has a value list; for example "Text5|Text7|". Nothing in this class clears
    ''' it, so a second load on the same instance appends to it.
    ''' </summary>
    Dim sNoLongerLookupFields As String = ""
    ''' <summary>
    ''' Keyed by the field name loaded from the profile. A field named by two settings keeps the
    ''' table of the one loaded last.
    ''' </summary>
    Public dictLookupFieldTables As New Dictionary(Of String, Dictionary(Of String, String))
    ''' <summary>
    ''' Set by GetSettingsFromSave and quoted in the CheckRequiredSettings messages.
    ''' </summary>
    Public myProfileName As String

    ''' <summary>
    ''' Loaded as the raw saved strings; Validate rejects the profile at once unless this parses as
    ''' a date.
    ''' </summary>
    Public Property sReportingEndDate As String
    Public Property bDurationInDays As Boolean
    Public Property sContract_Type As String
    Public Property sContract_Number As String
    Public Property sContract_Name As String
    Public Property sContract_TaskName As String
    Public Property sProgram_Name As String
    Public Property sProgram_Phase As String
    Public Property sDisclosure_Security As String
    Public Property sDisclosure_Statement As String
    Public Property sContractor_Name As String
    Public Property sContractor_IDCodeType As String
    Public Property sContractor_IDCode As String
    Public Property sContractor_Street As String
    Public Property sContractor_City As String
    Public Property sContractor_State As String
    Public Property sContractor_Country As String
    Public Property sContractor_Zip As String
    Public Property sPOC_Name As String
    Public Property sPOC_Title As String
    Public Property sPOC_Phone As String
    Public Property sPOC_Email As String
    Public Property bEVMS_Accepted As Boolean
    Public Property sEVMS_Date As String

    ''' <summary>
    ''' Each holds an MS Project field name. During loading the name is also converted into the
    ''' lField_ property with the same suffix.
    ''' </summary>
    Public Property sField_TaskSubtype As String
    Public Property sField_PlanningLevel As String
    Public Property sField_EVT As String
    Public Property sField_WBS As String
    Public Property sField_OBS As String
    Public Property sField_SOW As String
    Public Property sField_CA As String
    Public Property sField_IMP As String
    Public Property sField_WPID As String
    Public Property sField_Subcontractor As String
    Public Property sField_Comments As String
    Public Property sField_CriticalPath As String
    Public Property sField_DrivingPath As String



    ''' <summary>
    ''' Found by replacing the first "s" of the string property's name with "l": sField_WBS becomes
    ''' lField_WBS. The value comes from FieldNameToFieldConstant and is written only when it is
    ''' greater than zero; otherwise the previous value stays.
    ''' </summary>
    Public Property lField_TaskSubtype As Long
    Public Property lField_PlanningLevel As Long
    Public Property lField_WBS As Long
    Public Property lField_EVT As Long
    Public Property lField_OBS As Long
    Public Property lField_SOW As Long
    Public Property lField_CA As Long
    Public Property lField_IMP As Long
    Public Property lField_WPID As Long
    Public Property lField_Subcontractor As Long
    Public Property lField_Comments As Long
    Public Property lField_CriticalPath As Long
    Public Property lField_DrivingPath As Long

    ''' <summary>
    ''' Validate requires each Name to be paired with its Field. Only the _Field member has an
    ''' l-prefixed twin, because turning sTaskField1_Name into lTaskField1_Name matches no property.
    ''' </summary>
    Public Property sTaskField1_Name As String
    Public Property sTaskField1_Field As String
    Public Property lTaskField1_Field As Long
    Public Property sTaskField1_Comments As String
    Public Property sTaskField2_Name As String
    Public Property sTaskField2_Field As String
    Public Property lTaskField2_Field As Long
    Public Property sTaskField2_Comments As String
    Public Property sTaskField3_Name As String
    Public Property sTaskField3_Field As String
    Public Property lTaskField3_Field As Long
    Public Property sTaskField3_Comments As String
    Public Property sTaskField4_Name As String
    Public Property sTaskField4_Field As String
    Public Property lTaskField4_Field As Long
    Public Property sTaskField4_Comments As String
    Public Property sTaskField5_Name As String
    Public Property sTaskField5_Field As String
    Public Property lTaskField5_Field As Long
    Public Property sTaskField5_Comments As String
    Public Property sTaskField6_Name As String
    Public Property sTaskField6_Field As String
    Public Property lTaskField6_Field As Long
    Public Property sTaskField6_Comments As String
    Public Property sTaskField7_Name As String
    Public Property sTaskField7_Field As String
    Public Property lTaskField7_Field As Long
    Public Property sTaskField7_Comments As String
    Public Property sTaskField8_Name As String
    Public Property sTaskField8_Field As String
    Public Property lTaskField8_Field As Long
    Public Property sTaskField8_Comments As String
    Public Property sTaskField9_Name As String
    Public Property sTaskField9_Field As String
    Public Property lTaskField9_Field As Long
    Public Property sTaskField9_Comments As String
    Public Property sTaskField10_Name As String
    Public Property sTaskField10_Field As String
    Public Property lTaskField10_Field As Long
    Public Property sTaskField10_Comments As String

    ''' <summary>
    ''' None of these properties has a Long twin, so loading them never resolves a field constant.
    ''' Validate pairs each Name with its Value.
    ''' </summary>
    Public Property sProjField1_Name As String
    Public Property sProjField1_Value As String
    Public Property sProjField1_Comments As String
    Public Property sProjField2_Name As String
    Public Property sProjField2_Value As String
    Public Property sProjField2_Comments As String
    Public Property sProjField3_Name As String
    Public Property sProjField3_Value As String
    Public Property sProjField3_Comments As String
    Public Property sProjField4_Name As String
    Public Property sProjField4_Value As String
    Public Property sProjField4_Comments As String
    Public Property sProjField5_Name As String
    Public Property sProjField5_Value As String
    Public Property sProjField5_Comments As String
    Public Property sProjField6_Name As String
    Public Property sProjField6_Value As String
    Public Property sProjField6_Comments As String
    Public Property sProjField7_Name As String
    Public Property sProjField7_Value As String
    Public Property sProjField7_Comments As String
    Public Property sProjField8_Name As String
    Public Property sProjField8_Value As String
    Public Property sProjField8_Comments As String
    Public Property sProjField9_Name As String
    Public Property sProjField9_Value As String
    Public Property sProjField9_Comments As String
    Public Property sProjField10_Name As String
    Public Property sProjField10_Value As String
    Public Property sProjField10_Comments As String

    ''' <summary>
    ''' Walks a container's controls and loads each control tagged with PROPTAG from the saved
    ''' profile into the property its tag names. Untagged controls that have children are searched
    ''' recursively. The values come from GetSetting under the section PROFTAG plus the profile
    ''' name, keyed by the control's name. A missing key loads as an empty string, or as False for
    ''' bEVMS_Accepted.
    ''' </summary>
    Public Sub GetSettingsFromSave(ByVal sProfile As String, ByVal oCtrlContainer As Control)
        Dim sProp As String
        ' Name of the Long twin property, derived by replacing the first "s" with "l".
        Dim sPropLookupID As String
        Dim t As Type
        Dim m As PropertyInfo
        Dim lFieldID As Long
        ' The MS Project host application, used to turn field names into constants and to read
        ' value lists.
        Dim objProject As MSP.Application
1000:   Dim sLoadVal As String = ""
1010:   Dim objSettings As New frmIPMDAR_Settings
1020:   sProp = ""
1030:   sPropLookupID = ""
1040:
1050:   t = Me.GetType() 'reflect the class instance
1060:
1070:   objProject = AddinModule.CurrentInstance.HostApplication
1080:
1090:
        ' Untagged controls that have children are searched recursively, so nested panels are
        ' covered. A property is filled only if GetProperty finds it; an unknown tag is skipped
        ' silently. A lookup table is cached only when the field resolves to a constant greater
        ' than zero and its first value-list entry can be read. On an error, the handler adds the
        ' procedure name and Erl, the most recent numeric line label, to ex.Data and rethrows.
        ' Because the Contains check stops later handlers from overwriting it, the innermost
        ' recursive call's line is kept.
        Try
            'Setup control for assignment and iterate through them
1100:       myProfileName = sProfile
1110:       For Each c As Control In oCtrlContainer.Controls
1120:           If InStr(c.Tag, PROPTAG) Then
1130:               sLoadVal = GetSetting(DARSETTINGS_SAVE, PROFTAG & sProfile, c.Name, "")
1140:               sProp = GetPropertyFromTag(c.Tag)
1150:               m = t.GetProperty(sProp)
1160:               If Not m Is Nothing Then
1170:                   If m.Name = "bEVMS_Accepted" Then
1180:                       m.SetValue(Me, sLoadVal <> "" AndAlso CBool(sLoadVal), Nothing)
1190:
                        Else
1200:                       m.SetValue(Me, sLoadVal, Nothing)
1210:
                        End If
1220:                   sPropLookupID = Replace(sProp, "s", "l", 1, 1)
1230:                   m = t.GetProperty(sPropLookupID)
                        'Set the lField_xxxxx ONLY if m not nothing.
1240:                   If Not m Is Nothing Then
1250:                       lFieldID = GetProjectFieldConstant(objProject, sLoadVal) 'Find constant from profile's field Name
1260:                       If lFieldID > 0 Then
1270:                           m.SetValue(Me, lFieldID, Nothing)
1280:                           If IsLookupField(objProject, lFieldID) Then
1290:                               Dim oLookupDict As Dictionary(Of String, String) = GetLookupTableDictionary(objProject, lFieldID, GetLookupToggleVal(sProfile, c))
1300:                               dictLookupFieldTables(sLoadVal) = oLookupDict
1310:
                            ElseIf (GetLookupToggleVal(sProfile, c)) And Not IsLookupField(objProject, lFieldID) Then
1320:                               sNoLongerLookupFields = sNoLongerLookupFields & sLoadVal & "|" 'Handle Edge Case where the field USED to be a Lookup Field but not anymore.
1330:
                            End If
1340:
                        End If
1350:
                    End If
1360:
                End If
1370:
            ElseIf c.HasChildren Then
1380:           GetSettingsFromSave(sProfile, c)
1390:
            End If
1400:
        Next
1410:
        Catch ex As Exception
1420:       If Not ex.Data.Contains("Procedure") Then
1430:           ex.Data.Add("Procedure", "GetSettingsFromSave")
1440:           ex.Data.Add("ERL", Err.Erl.ToString)
1450:
            End If
1460:       Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' Reads the saved state of the "use lookup description" checkbox paired with a combo box. The
    ''' checkbox name comes from the combo's name: "cbTaskField3_Field" becomes
    ''' "chkTaskField3_Field", is cut after its first "_", and gets "Desc" appended, giving
    ''' "chkTaskField3_Desc". "cbField_WBS" becomes "chkField_WBS_Desc". Every "cb" in the name is
    ''' replaced, not only a leading one. Non-combo controls return False.
    ''' </summary>
    Private Function GetLookupToggleVal(ByVal sProfile As String, ByVal oCtrl As Control) As Boolean
1480:   Dim sCtrlName As String
1490:   Dim chk As CheckBox
1500:   Dim sLoadVal As String
1510:   If TypeOf (oCtrl) Is ComboBox Then
1520:       sCtrlName = oCtrl.Name
1530:       If InStr(sCtrlName, "TaskField") Then
1540:           sCtrlName = Replace(sCtrlName, "cb", "chk")
1550:           sCtrlName = Left(sCtrlName, InStr(sCtrlName, "_")) & "Desc"
1560:
            Else
1570:           sCtrlName = Replace(sCtrlName, "cb", "chk")
1580:           sCtrlName = sCtrlName & "_Desc"
1590:
            End If
1600:
            ' The checkbox must be a sibling in the combo's parent. If it is missing, Item returns
            ' Nothing and chk.Name throws, which is caught and returns False. A saved value that
            ' Boolean.TryParse cannot read also yields False.
            Try
1610:           chk = CType(oCtrl.Parent.Controls.Item(sCtrlName), CheckBox)
1620:           sLoadVal = GetSetting(DARSETTINGS_SAVE, PROFTAG & sProfile, chk.Name, "")
1630:           Boolean.TryParse(sLoadVal, GetLookupToggleVal)
1640:
            Catch Fail As Exception
1650:           GetLookupToggleVal = False
1660:
            End Try
1670:
        Else
1680:       GetLookupToggleVal = False
1690:
        End If
    End Function

    ''' <summary>
    ''' Builds a map from each value-list code to either the code itself or its description, chosen
    ''' by bUseDescription. Item index 0 is the value and index 1 the description, so when the
    ''' toggle is off each code maps to itself.
    ''' </summary>
    Private Function GetLookupTableDictionary(ByRef objProject As MSP.Application, ByVal lFieldID As Long, ByVal bUseDescription As Boolean) As Dictionary(Of String, String)
1700:   Dim i As Long = 1
1710:   Dim dictLookup As New Dictionary(Of String, String)
1720:   Dim sLookupCode As String = ""
1730:   Dim sLookupDesc As String = ""
1740:   Dim iDescIndex As Long
1750:
        ' The loop stops at the first failing read, typically just past the last entry, or at a
        ' duplicate code when Add throws. The empty Catch swallows that failure, and Finally
        ' returns whatever was collected. For example, a field with 3 entries fails at i = 4 and
        ' returns 3 pairs. Exit Function still passes through Finally.
        Try
1760:       If bUseDescription Then
1770:           iDescIndex = 1
1780:
            Else
1790:           iDescIndex = 0
1800:
            End If
1810:       While i <= LOOKUPENTRYMAX
1820:           sLookupCode = objProject.CustomFieldValueListGetItem(lFieldID, 0, i)
1830:           sLookupDesc = objProject.CustomFieldValueListGetItem(lFieldID, iDescIndex, i)
1840:           dictLookup.Add(sLookupCode, sLookupDesc)
1850:           i += 1
1860:
            End While
1870:       Exit Function
        Catch
1880:
        Finally
1890:       GetLookupTableDictionary = dictLookup
1900:
        End Try
    End Function

    ''' <summary>
    ''' Probes the first value-list entry: a successful read means the field has a value list, and
    ''' any exception means it does not.
    ''' </summary>
    Private Function IsLookupField(ByRef objProject As MSP.Application, ByVal lFieldID As Long) As Boolean
1910:   Dim sLookupCode As String = ""
1920:
        Try
1930:       sLookupCode = objProject.CustomFieldValueListGetItem(lFieldID, 0, 1)
1940:       Return True
        Catch evEx As Exception
1960:       IsLookupField = False
1970:
        End Try
    End Function

    ''' <summary>
    ''' Returns 0 for any name MS Project cannot resolve, including an empty string; the caller
    ''' treats 0 as unresolved.
    ''' </summary>
    Private Function GetProjectFieldConstant(ByRef objProject As MSP.Application, ByVal sFieldName As String) As Long
1980:
        Try
1990:       GetProjectFieldConstant = objProject.FieldNameToFieldConstant(sFieldName)
2000:
        Catch evEx As Exception
2010:       GetProjectFieldConstant = 0
2020:
        End Try
    End Function

    ''' <summary>
    ''' Splits the tag on ";" and returns the first piece containing PROPTAG, with the marker
    ''' removed. For example, "Required;Property:sField_WBS" returns "sField_WBS". If no piece
    ''' contains the marker, the result is "".
    ''' </summary>
    Private Function GetPropertyFromTag(ByVal sTag As String) As String
        Dim ary() As String = Split(sTag, ";")
        Dim vProp As String = ""
        Dim i As Integer

        'Find Property Index
        For i = LBound(ary) To UBound(ary)
            If InStr(ary(i), PROPTAG) Then
                vProp = Replace(ary(i), PROPTAG, "")
                Exit For
            End If
        Next
        Return vProp

    End Function

    ''' <summary>
    ''' Returns the collected numbered messages, or "" when nothing failed. An invalid end date
    ''' returns immediately with only that message. Otherwise, the required-setting checks run, then
    ''' the name/value pair checks, then the stale lookup-field list is appended.
    ''' </summary>
    Public Function Validate() As String
        Dim t As Type = Me.GetType() 'reflect the class instance
        Dim ppTaskName, ppTaskValue As PropertyInfo
        Dim ppProjName, ppProjValue As PropertyInfo
        Dim sNoLookupFields() As String = Nothing
        Dim sValidName As String
        Dim sValidValue As String
        Dim bHasName As Boolean
        Dim bHasValue As Boolean
        Dim sValidateMessage As String = ""
        Dim iErrorCounter As Integer = 0
        'Validate Report End Date
        Validate = ""
        If Not IsDate(Me.sReportingEndDate) Then
            iErrorCounter += 1
            sValidateMessage = sValidateMessage & iErrorCounter & ") You must enter a valid Reporting Period End date." & vbCrLf
            Return sValidateMessage
        End If

        'First Deal with Custom Task Fields and Custom Proj fields.  Loop for now so we can add more if user wants.
        CheckRequiredSettings(iErrorCounter, sValidateMessage)
        ' At most one pair error is reported, because the first mismatch exits the loop. A
        ' task-pair mismatch at index i also skips the project pair at that same index.
        For i As Integer = 1 To 10
            'First See if any custom Task or Project field (name or value) has been entered, and if so, make sure both name and value are entered.
            'Do T Stuff
            ppTaskName = t.GetProperty("sTaskField" & i & "_Name") 'will return Nothing if not found
            ppTaskValue = t.GetProperty("sTaskField" & i & "_Field") 'will return Nothing if not found
            ' A property never set by loading returns Nothing. VB string comparison treats Nothing
            ' as equal to "", so it counts as empty below.
            sValidName = ppTaskName.GetValue(Me)
            sValidValue = ppTaskValue.GetValue(Me)

            ' bHasName and bHasValue are True when a real entry is present. The placeholder
            ' texts count as empty. An error is raised when exactly one of the pair is present.
            bHasName = sValidName <> "" And sValidName <> Nothing And sValidName <> "Task Field Name"
            ' Example: name "Cost Code" with field "(Not Applicable)" gives bHasName True and
            ' bHasValue False, which is an error. Both present, or both empty or placeholders,
            ' passes.
            bHasValue = sValidValue <> "(Not Applicable)" And sValidValue <> ""
            If (bHasName And Not bHasValue) Or (Not bHasName And bHasValue) Then
                iErrorCounter += 1
                sValidateMessage = sValidateMessage & iErrorCounter & ") All custom Task and/or Project fields must have both a name and value if either a name or value is provided." & vbCrLf & vbCrLf
                Exit For
            Else

                'Do Proj Stuff
                ppProjName = t.GetProperty("sProjField" & i & "_Name") 'will return Nothing if not found
                ppProjValue = t.GetProperty("sProjField" & i & "_Value") 'will return Nothing if not found
                sValidName = ppProjName.GetValue(Me)
                sValidValue = ppProjValue.GetValue(Me)

                ' Project pairs use their own placeholder texts, "Project Field Name" and "Project
                ' Field Value", which count as empty.
                bHasName = sValidName <> "Project Field Name" And sValidName <> "" And sValidName <> Nothing
                bHasValue = sValidValue <> "Project Field Value" And sValidValue <> "" And sValidValue <> Nothing
                If (bHasName And Not bHasValue) Or (Not bHasName And bHasValue) Then
                    iErrorCounter += 1
                    sValidateMessage = sValidateMessage & iErrorCounter & ") All custom Task and/or Project fields must have both a name and value if either a name or value is provided." & vbCrLf & vbCrLf
                    Exit For
                End If
            End If
        Next

        ' Each stale field is listed on its own tabbed line under the message.
        If sNoLongerLookupFields <> "" Then
            iErrorCounter += 1
            sValidateMessage = sValidateMessage & iErrorCounter & ") Your settings profile has the following fields set to use their Lookup Field Description. Please ensure the 'Use Lookup Desc' checkbox is assigned properly before continuing." & vbCrLf & vbCrLf
            ' The trailing "|" leaves a final empty item, for example "Text5|Text7|" splits into
            ' "Text5", "Text7" and "". The check below skips empty items.
            sNoLookupFields = Split(sNoLongerLookupFields, "|", -1)
            For i As Integer = 0 To UBound(sNoLookupFields, 1)
                If sNoLookupFields(i) <> "" Then
                    sValidateMessage = sValidateMessage & vbTab & " - " & sNoLookupFields(i) & vbCrLf
                End If
            Next
        End If
        Return sValidateMessage
    End Function
    ''' <summary>
    ''' Appends through the ByRef counter and text, so numbering continues from Validate's count.
    ''' All checks run; none stops early.
    ''' </summary>
    Private Sub CheckRequiredSettings(ByRef iErrorCounter As Integer, ByRef sValidateMessage As String)

        'First Deal with Required Settings and their associated fields.
        If Me.sDisclosure_Security Is Nothing OrElse Me.sDisclosure_Security = "" Then
            iErrorCounter += 1
            sValidateMessage = sValidateMessage & iErrorCounter & ") Your settings profile ('" & myProfileName & "') does not have a Security Marking specified." & vbCrLf & vbCrLf
        End If
        If Me.sField_TaskSubtype Is Nothing OrElse Me.sField_TaskSubtype = "" Then
            iErrorCounter += 1
            sValidateMessage = sValidateMessage & iErrorCounter & ") Your settings profile ('" & myProfileName & "') does not have a Task Subtype field identified." & vbCrLf & vbCrLf
        End If
        If Me.sField_PlanningLevel Is Nothing OrElse Me.sField_PlanningLevel = "" Then
            iErrorCounter += 1
            sValidateMessage = sValidateMessage & iErrorCounter & ") Your settings profile ('" & myProfileName & "') does not have a Task Planning Level field identified." & vbCrLf & vbCrLf
        End If
        If Me.sField_CriticalPath Is Nothing OrElse Me.sField_CriticalPath = "" Then
            iErrorCounter += 1
            sValidateMessage = sValidateMessage & iErrorCounter & ") Your settings profile ('" & myProfileName & "') does not have a Critical Path flag field identified." & vbCrLf & vbCrLf
        End If

        ' Flags a Nothing ID code type, or the type "None" combined with a non-empty ID code. For
        ' example, type "None" with code "123" is an error, while type "None" with an empty code
        ' passes.
        If Me.sContractor_IDCodeType Is Nothing OrElse (Me.sContractor_IDCodeType = "None" And (Me.sContractor_IDCode IsNot Nothing AndAlso Me.sContractor_IDCode <> "")) Then
            iErrorCounter += 1
            sValidateMessage = sValidateMessage & iErrorCounter & ") Your settings profile ('" & myProfileName & "') must either have both an ID Code Type and an ID Code, or have neither." & vbCrLf & vbCrLf
        End If


    End Sub

End Class
