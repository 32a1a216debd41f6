''' <summary>
''' Exports the IPMDAR schedule dataset of the active project: one JSON array per JSONFileNames table,
''' built by the cls* classes from the chosen settings profile, plus FileType.txt, into the chosen folder.
''' Issues found on the way are listed in frmIPMDAR_Issues; any "Error" among them stops the export.
''' </summary>
Public Class frmIPMDAR

    Private Const sApp As String = "IPMDAR - Export"
    Private Const PROFTAG As String = "Profile: "

    ''' <summary>
    ''' Held as Object so that ActiveProject and its members bind late at run time.
    ''' </summary>
    Private objProject As Object

    Private Sub frmIPMDAR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Const PROCEDURE_NAME As String = "frmIPMDAR_Load"

        Try
38000:      AddinModule.CurrentInstance.bIPMDAROpen = True
38010:      objProject = AddinModule.CurrentInstance.HostApplication
38020:      txtOutputFolder.Text = objProject.ActiveProject.Path
38030:      LoadProfiles()
38040:
        Catch ex As Exception
38050:      MessageUser.ShowRuntimeError(Me, sApp, PROCEDURE_NAME, Erl, Err.Number, Err.Description)
38060:      Me.Close()
38070:
        End Try
    End Sub

    Private Sub frmIPMDAR_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        AddinModule.CurrentInstance.bIPMDAROpen = False
    End Sub

    Private Sub btnSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSettings.Click
        Using frmSettings As New frmIPMDAR_Settings
            frmSettings.ShowDialog(Me)
        End Using
        ' The settings form may have created, renamed or saved a profile.
        LoadProfiles()
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim sFolder As String = MessageUser.GetUserFolder(Me, "Please select the folder for the IPMDAR files")
        If sFolder <> "" Then txtOutputFolder.Text = sFolder
    End Sub

    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ExportIPMDAR()
    End Sub

    ''' <summary>
    ''' Lists the saved profiles and selects the one frmIPMDAR_Settings loads: the project's tagged
    ''' profile when it exists, else the last used one, else "Default Profile". Section names are
    ''' matched without regard to case, as the registry treats them.
    ''' </summary>
    Private Sub LoadProfiles()
        Dim rkSettings As Microsoft.Win32.RegistryKey
        Dim sProfile As String
        Dim sTaggedProf As String

38100:  cbProfile.Items.Clear()
38110:  rkSettings = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(SETTINGS_SUBKEY & DARSETTINGS_SAVE)
38120:  If rkSettings IsNot Nothing Then
38130:      For Each sKey As String In rkSettings.GetSubKeyNames
38140:          If InStr(1, sKey, PROFTAG, CompareMethod.Text) = 1 Then cbProfile.Items.Add(Mid(sKey, Len(PROFTAG) + 1))
38150:      Next
38160:      rkSettings.Close()
38170:  End If
38180:  sProfile = GetSetting(DARSETTINGS_SAVE, "LastUsedProf", "LastUsedProf", "")
38190:  sTaggedProf = AddinModule.CurrentInstance.GetProfileTag
38200:  If IPMDAR_Common.ProfExists(sTaggedProf) Then sProfile = sTaggedProf
38210:  If sProfile = "" Then sProfile = "Default Profile"
38220:  cbProfile.SelectedIndex = cbProfile.FindStringExact(Replace(sProfile, PROFTAG, ""))
        ' A saved name no longer in the list falls back to the default, as the settings form does.
38230:  If cbProfile.SelectedIndex = -1 Then cbProfile.Text = "Default Profile"
    End Sub

    ''' <summary>
    ''' Loads and validates the profile, gathers and validates every table, shows the issues, and
    ''' writes the files only when no issue is an "Error". Nothing is written before that point.
    ''' </summary>
    Private Sub ExportIPMDAR()
        Const PROCEDURE_NAME As String = "ExportIPMDAR"
        Dim Settings As New clsIPMDAR_Settings
        Dim msProject As Object
        Dim sFolder As String
        Dim sValidateMessage As String
        Dim sName As String
        Dim sComments As String
        Dim dtDay As Date
        Dim dHours As Decimal
        Dim sFieldIDs() As String = {CustomField.FIELD_01, CustomField.FIELD_02, CustomField.FIELD_03, CustomField.FIELD_04, CustomField.FIELD_05,
                                     CustomField.FIELD_06, CustomField.FIELD_07, CustomField.FIELD_08, CustomField.FIELD_09, CustomField.FIELD_10}
        Dim lstErrors As New List(Of clsIPMDAR_Error)
        Dim oDataset As New clsDatasetMetadata
        Dim oSoftware As New clsSoftwareMetadata
        Dim oProjectData As New clsProjectScheduleData
        Dim lstCalendars As New List(Of clsCalendars)
        Dim lstWorkshifts As New List(Of clsCalendarWorkshifts)
        Dim lstExceptions As New List(Of clsCalendarExceptions)
        Dim lstTasks As New List(Of clsTasks)
        Dim lstScheduleData As New List(Of clsTaskScheduleData)
        Dim lstConstraints As New List(Of clsTaskConstraints)
        Dim lstOutline As New List(Of clsTaskOutlineStructure)
        Dim lstRelationships As New List(Of clsTaskRelationships)
        Dim lstTaskFieldDefs As New List(Of clsTaskCustomFieldDefinitions)
        Dim lstTaskFieldValues As New List(Of clsTaskCustomFieldValues)
        Dim lstProjFieldDefs As New List(Of clsProjectCustomFieldDefinitions)
        Dim lstProjFieldValues As New List(Of clsProjectCustomFieldValues)
        Dim dictFiles As New Dictionary(Of String, Object)
        Dim UF8 As New System.Text.UTF8Encoding(False)

        Try
38300:      sFolder = txtOutputFolder.Text
38310:      If Not IO.Directory.Exists(sFolder) Then
38320:          MessageUser.ShowError(Me, "Please select an existing output folder.", sApp)
38330:          Exit Sub
38340:      End If
38350:      msProject = objProject.ActiveProject

            'Settings: the chosen profile, read through the settings form's controls, plus this form's choices
38360:      Using frmSettings As New frmIPMDAR_Settings
38370:          Settings.GetSettingsFromSave(cbProfile.Text, frmSettings)
38380:      End Using
38390:      Settings.sReportingEndDate = CStr(dtpReportingEndDate.Value)
38400:      Settings.bDurationInDays = rbDays.Checked
38410:      sValidateMessage = Settings.Validate()
38420:      If sValidateMessage <> "" Then
38430:          MessageUser.ShowError(Me, sValidateMessage, sApp)
38440:          Exit Sub
38450:      End If

            'Metadata and project-level data
38460:      oDataset.Gather(Settings)
38470:      lstErrors.AddRange(oDataset.GetErrorList)
38480:      oSoftware.Gather(objProject, msProject.Name)
38490:      oProjectData.Gather(msProject, Settings.bDurationInDays)

            'Calendars, their weekly hours, and the dates of the project's span that differ from those
38500:      For Each msCalendar As Object In msProject.BaseCalendars
38510:          Dim oCalendar As New clsCalendars
38520:          Dim oWorkshifts As New clsCalendarWorkshifts
38530:          oCalendar.Gather(msCalendar)
38540:          oWorkshifts.Gather(msCalendar)
38550:          lstCalendars.Add(oCalendar)
38560:          lstWorkshifts.Add(oWorkshifts)
38570:          For iDay As Integer = 0 To DateDiff(DateInterval.Day, msProject.ProjectStart, msProject.ProjectFinish)
38580:              dtDay = DateAdd(DateInterval.Day, iDay, CDate(msProject.ProjectStart).Date)
38590:              dHours = GetPeriodWorkhours(msCalendar.Period(dtDay))
38600:              If dHours <> oWorkshifts.GetDateWorkHours(dtDay) Then
38610:                  lstExceptions.Add(New clsCalendarExceptions With {.CalendarID = oWorkshifts.CalendarID, .ExceptionDate = FormatDate(dtDay), .WorkHours = dHours})
38620:              End If
38630:          Next
38640:      Next

            'Tasks
38650:      For Each msTask As Object In msProject.Tasks
38660:          If Not msTask Is Nothing Then
38670:              Dim oTask As New clsTasks
38680:              Dim oScheduleData As New clsTaskScheduleData
38690:              Dim oConstraint As New clsTaskConstraints
38700:              Dim oOutline As New clsTaskOutlineStructure
38710:              oTask.Gather(Settings, msProject, msTask)
38720:              oTask.Validate(Settings, msTask)
38730:              lstErrors.AddRange(oTask.GetErrorList)
38740:              lstTasks.Add(oTask)
38750:              oScheduleData.Gather(Settings, msTask, msProject.Calendar.Name, Settings.bDurationInDays)
38760:              oScheduleData.Validate(msTask)
38770:              lstErrors.AddRange(oScheduleData.GetErrorList)
38780:              lstScheduleData.Add(oScheduleData)
                    ' As Soon As Possible without a deadline gives no constraint type, and no row.
38790:              oConstraint.Gather(msTask)
38800:              If oConstraint.ConstraintTypeID IsNot Nothing Then lstConstraints.Add(oConstraint)
38810:              oOutline.Gather(msTask)
38820:              lstOutline.Add(oOutline)
                    ' Each link is listed by both of its tasks; it is taken once, from its successor.
38830:              For Each msDep As Object In msTask.TaskDependencies
38840:                  If msDep.To.UniqueID = msTask.UniqueID Then
38850:                      Dim oRelationship As New clsTaskRelationships
38860:                      oRelationship.Gather(msDep)
38870:                      lstRelationships.Add(oRelationship)
38880:                  End If
38890:              Next
                    ' A custom field value is listed only when the task has one (Project gives "NA" for an empty date).
38900:              For i As Integer = 1 To 10
38910:                  If CallByName(Settings, "lTaskField" & i & "_Field", CallType.Get) > 0 Then
38920:                      Dim oFieldValue As New clsTaskCustomFieldValues
38930:                      oFieldValue.Gather(Settings, msTask, sFieldIDs(i - 1), CallByName(Settings, "sTaskField" & i & "_Field", CallType.Get), CallByName(Settings, "lTaskField" & i & "_Field", CallType.Get))
38940:                      If oFieldValue.Value <> "" And oFieldValue.Value <> "NA" Then lstTaskFieldValues.Add(oFieldValue)
38950:                  End If
38960:              Next
38970:          End If
38980:      Next

            'Custom field definitions of the mapped task fields, and the named project fields with their values.
            ' Comments still showing the settings form's start text were never entered.
38990:      For i As Integer = 1 To 10
39000:          If CallByName(Settings, "lTaskField" & i & "_Field", CallType.Get) > 0 Then
39010:              sComments = CallByName(Settings, "sTaskField" & i & "_Comments", CallType.Get)
39020:              If sComments = STARTTEXT_TASK_COMMENTS Then sComments = Nothing
39030:              Dim oTaskFieldDef As New clsTaskCustomFieldDefinitions With {.CustomFieldID = sFieldIDs(i - 1), .Name = CallByName(Settings, "sTaskField" & i & "_Name", CallType.Get), .Comments = sComments}
39040:              TrimAllProperties(oTaskFieldDef)
39050:              lstTaskFieldDefs.Add(oTaskFieldDef)
39060:          End If
39070:          sName = CallByName(Settings, "sProjField" & i & "_Name", CallType.Get)
39080:          If sName <> "" And sName <> STARTTEXT_PROJ_NAME Then
39090:              sComments = CallByName(Settings, "sProjField" & i & "_Comments", CallType.Get)
39100:              If sComments = STARTTEXT_PROJ_COMMENTS Then sComments = Nothing
39110:              Dim oProjFieldDef As New clsProjectCustomFieldDefinitions With {.CustomFieldID = sFieldIDs(i - 1), .Name = sName, .Comments = sComments}
39120:              Dim oProjFieldValue As New clsProjectCustomFieldValues With {.CustomFieldID = sFieldIDs(i - 1), .Value = CallByName(Settings, "sProjField" & i & "_Value", CallType.Get)}
39130:              TrimAllProperties(oProjFieldDef)
39140:              TrimAllProperties(oProjFieldValue)
39150:              lstProjFieldDefs.Add(oProjFieldDef)
39160:              lstProjFieldValues.Add(oProjFieldValue)
39170:          End If
39180:      Next

            'Issues: warnings are shown, errors are shown and stop the export
39190:      If lstErrors.Count > 0 Then
39200:          Dim frmIssues As New frmIPMDAR_Issues(lstErrors)
39210:          frmIssues.Show()
39220:          If lstErrors.Exists(Function(oErr) oErr.Severity = ErrorSeverity.CRITICAL) Then Exit Sub
39230:      End If

            'Files: each table as a JSON array, UTF-8 without a byte order mark
39240:      dictFiles.Add(JSONFileNames.DATASETMETADATA, {oDataset})
39250:      dictFiles.Add(JSONFileNames.SOURCESOFTWAREMETADATA, {oSoftware})
39260:      dictFiles.Add(JSONFileNames.PROJECTSCHEDULEDATA, {oProjectData})
39270:      dictFiles.Add(JSONFileNames.PROJECTCUSTOMFIELDDEFINITIONS, lstProjFieldDefs)
39280:      dictFiles.Add(JSONFileNames.PROJECTCUSTOMFIELDVALUES, lstProjFieldValues)
39290:      dictFiles.Add(JSONFileNames.CALENDARS, lstCalendars)
39300:      dictFiles.Add(JSONFileNames.CALENDARWORKSHIFTS, lstWorkshifts)
39310:      dictFiles.Add(JSONFileNames.CALENDAREXCEPTIONS, lstExceptions)
39320:      dictFiles.Add(JSONFileNames.TASKS, lstTasks)
39330:      dictFiles.Add(JSONFileNames.TASKSCHEDULEDATA, lstScheduleData)
39340:      dictFiles.Add(JSONFileNames.TASKCONSTRAINTS, lstConstraints)
39350:      dictFiles.Add(JSONFileNames.TASKOUTLINESTRUCTURE, lstOutline)
39360:      dictFiles.Add(JSONFileNames.TASKRELATIONSHIPS, lstRelationships)
39370:      dictFiles.Add(JSONFileNames.TASKCUSTOMFIELDDEFINITIONS, lstTaskFieldDefs)
39380:      dictFiles.Add(JSONFileNames.TASKCUSTOMFIELDVALUES, lstTaskFieldValues)
39390:      For Each kvFile As KeyValuePair(Of String, Object) In dictFiles
39400:          IO.File.WriteAllText(IO.Path.Combine(sFolder, kvFile.Key), Newtonsoft.Json.JsonConvert.SerializeObject(kvFile.Value), UF8)
39410:      Next
39420:      IO.File.WriteAllText(IO.Path.Combine(sFolder, JSONFileNames.FILETYPE_NAME), JSONFileNames.FILETYPE_TEXT, UF8)
39430:      MessageUser.ShowInfo(Me, "The IPMDAR files were written to " & sFolder & ".", sApp)
39440:
        Catch ex As Exception
            ' The cls* classes tag their exceptions with the procedure and line where they failed.
39450:      If ex.Data.Contains("Procedure") Then
39460:          MessageUser.ShowRuntimeError(Me, sApp, ex.Data.Item("Procedure").ToString, CLng(ex.Data.Item("ERL").ToString), Err.Number, ex.Message)
39470:      Else
39480:          MessageUser.ShowRuntimeError(Me, sApp, PROCEDURE_NAME, Erl, Err.Number, Err.Description)
39490:      End If
39500:
        End Try
    End Sub

End Class
