Imports MSP = Microsoft.Office.Interop.MSProject
Imports System.Runtime.InteropServices
Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form

    'Constants for ListView Checklist Groups
    Private Structure Checklists
        Const CHECKS_BRIDEVIK = "BRIDEVIK"
        Const CHECKS_DCMA = "DCMA"
        Const CHECKS_DECM = "DECM"
        Const CHECKS_ALL = "ALL"
    End Structure

    'Data structure for SOFT tool checks
    Private Structure ScheduleCheck
        Dim sDisplay As String 'Display name for SOFT tool check
        Dim sFunction As String 'Name of SOFT tool function
        Dim sChecklist As String 'Indicates which checklist a SOFT tool function should be added to
    End Structure

    'Data structure for DCMA variables
    Public Structure DCMACheck
        Dim Count As Long
        Dim Denom As Long
        Dim Percentage As Double
        Dim Score As Boolean
        Dim Exempt As Double
        Dim Goal As String
    End Structure

    Private Structure Milestone
        Dim ID As Long
        Dim ConstType As Integer
        Dim ConstDate As Object
        Dim Deadline As Object
    End Structure
    'Structure for holding ListView item trait and filter information
    Private Structure lvItemInfo
        Dim Text As String  'Name of item on ListView
        Dim Key As String 'Key for referencing item on ListView
        Dim Pos As Long 'Position of the item on the ListView
        Dim ResCount As Object
        Dim Group As String 'BRIDEVIK, DCMA, or DECM
        Dim Config As String 'Specified criteria for check
        Dim Routine As String 'SOFT tool function applied to check
    End Structure

    Private Const OTHSETTINGS_SAVE As String = "SharedFlds_OthUtils"

    'Fields from the user's saved settings for the plugin

    'Stores the user's default calculation setting for their schedule

    Private Sub InsertCurrentTag(ByVal sKey As String, Optional ByRef oTaskstoTag As MSP.Tasks = Nothing, Optional ByRef oTasktoTag As MSP.Task = Nothing)

        Dim iERR As Integer = 10

        Dim oTask As MSP.Task
        Dim sDelim As String
        iERR = 20
        sDelim = ","
        iERR = 30

        Try
            iERR = 40
            ' A task collection takes precedence over the single task. If both are Nothing,
            ' nothing is written.
            If Not IsNothing(oTaskstoTag) Then
                iERR = 50
                For Each oTask In oTaskstoTag
                    iERR = 60
                    ' Blank entries in the task collection are skipped.
                    If Not IsNothing(oTask) Then
                        iERR = 70
                        ' The key is wrapped in commas on both sides and appended, so one field
                        ' can hold several keys. Example: a blank field tagged with 5 then 7 reads
                        ' ",5,,7,". The filter test ",7," then matches only key 7, and key 1 never
                        ' matches ",12,".
                        oTask.SetField(objProject.FieldNameToFieldConstant(TagFLD), oTask.GetField(objProject.FieldNameToFieldConstant(TagFLD)) & sDelim & sKey & sDelim)
                    End If
                Next
                iERR = 80
            Else
                iERR = 100
                If Not IsNothing(oTasktoTag) Then
                    iERR = 110
                    oTasktoTag.SetField(objProject.FieldNameToFieldConstant(TagFLD), oTasktoTag.GetField(objProject.FieldNameToFieldConstant(TagFLD)) & sDelim & sKey & sDelim)
                    iERR = 120
                Else
                    iERR = 140
                End If
            End If
        Catch ex As Exception
            iERR = 150
            ' Only the innermost handler tags the exception, so the procedure and line reported
            ' are where it first failed.
            If Not ex.Data.Contains("Procedure") Then
                iERR = 160
                ex.Data.Add("Procedure", "InsertCurrentTag")
                iERR = 170
                ex.Data.Add("ERL", Err.Erl.ToString)
                iERR = 180
            End If
            iERR = 190
            Throw ex
        End Try
    End Sub

    Private Sub ViewCheckResult(ByVal sKey As String)
        Dim iERR As Integer = 10
        Dim sDelim As String
        sDelim = ","

        iERR = 20
        ' With no tag field loaded there is nothing to filter on, so the view is left unchanged.
        If TagFLD Is Nothing Then
            iERR = 30
            Exit Sub
        End If

        iERR = 50
        Try
            iERR = 60
            'Search for the flag inserted into the Tag field
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:=TagFLD, Test:="contains", Value:=sDelim & sKey & sDelim, ShowInMenu:=False, ShowSummaryTasks:=False)
            iERR = 70
            'Apply the filter for the selected ListView check
            SafeFilter(FILTERNAME)
            iERR = 80
            objProject.SelectBeginning()
            iERR = 90
        Catch Excep As NullReferenceException
            'An unhandleable null becomes possible when the user has not selected view pane when the Object Model is called
            'Use of an If statement to preempt does not work consistently for this particular condition, so we will use a try catch.
            'Note that it is the exception we are expecting, and object is not null in other situations
            iERR = 100
            ' Screen updating, alerts and controls are returned to normal even though the filter
            ' was not applied.
            RestoreProjAuto()
            iERR = 110
            Exit Sub
        Catch ex As Exception
            iERR = 130
            If Not ex.Data.Contains("Procedure") Then
                iERR = 140
                ex.Data.Add("Procedure", "ViewCheckResult")
                iERR = 150
                ex.Data.Add("ERL", Err.Erl.ToString)
                iERR = 160
            End If
            iERR = 170
            Throw ex
        End Try
    End Sub

    Private Sub PrepProjforAuto()
        Dim iERR As Integer = 10
        Try
            iERR = 20
            objProject.ScreenUpdating = False
            iERR = 30
            objProject.Displayalerts = False
            iERR = 40
            EnableControls(False)
            iERR = 50
            With objProject
                'Setting the calculation mode to manual may improve performance of some SOFT functions that reference fields set by the tool
                iDefaultCalc = .Calculation
                iERR = 60
                .CalculateProject()
                iERR = 70
                .Calculation = 0
                iERR = 80
                .ActiveProject.Activate()
                iERR = 90
                ' The default "All Tasks" clears any user filter, so every task is visited.
                SafeFilter()
                'Expanding all the outline levels allows the tool to process every file
                iERR = 100
                Try
                    iERR = 110
                    objProject.outlineshowalltasks()
                    iERR = 120
                Catch errNum As COMException
                    iERR = 130
                    ' When the outline is already fully expanded, this returns early and skips the
                    ' rest of the setup.
                    If Err.Number = 1100 Then ' 1100 means the outline is already expanded fully and MS Project generates an error
                        iERR = 140
                        Exit Sub
                    Else
                        iERR = 160
                    End If
                End Try
            End With
            iERR = 170
        Catch Ex As Exception
            iERR = 180
            MessageUser.ShowRuntimeError(Me, sApp, "PrepProjforAuto", Err.Erl, Err.Number, Err.Description)
            iERR = 190
            ' This is set before Close so that SafeFilter raises no further message during
            ' shutdown.
            bForceClose = True
            iERR = 200
            Close()
            iERR = 210
        End Try
    End Sub

    ''' <summary>
    ''' This disables or enables every user input on the form together, so no check can start while
    ''' the project is being automated.
    ''' </summary>
    Private Sub EnableControls(ByVal bEnabled As Boolean)
        btn_RunChecks.Enabled = bEnabled
        lvwChecks.Enabled = bEnabled
        chkExempt.Enabled = bEnabled
        ck_SelectAll.Enabled = bEnabled
        mnusChecks.Enabled = bEnabled
        cbProfile.Enabled = bEnabled
    End Sub

    Private Sub RestoreProjAuto()
        Dim iERR As Integer = 10
        Try
            iERR = 20
            objProject.ScreenUpdating = True
            iERR = 30
            objProject.DisplayAlerts = True
            iERR = 40
            StatusBar("")
            iERR = 50
            EnableControls(True)
            iERR = 60
            objProject.Calculation = iDefaultCalc
            iERR = 70
            Try
                iERR = 80
                objProject.OutlineShowAllTasks()
                iERR = 90
            Catch errNum As COMException
                iERR = 100
                ' When the outline is already fully expanded, this leaves only the expansion, so the
                ' user's filter is still restored below.
                If Err.Number = 1100 Then ' 1100 means the outline is already expanded fully and MS Project generates an error
                    iERR = 110
                    Exit Try
                Else
                    iERR = 130
                End If
            End Try
            iERR = 140
            ' The filter is reapplied only when one was recorded and the profile allows it.
            If UserFilter <> "" And bRestoreFilter Then
                iERR = 150
                SafeFilter(UserFilter)
                iERR = 160
            End If
            iERR = 170
        Catch Ex As Exception
            iERR = 180
            MessageUser.ShowRuntimeError(Me, sApp, "RestoreProjAuto", Err.Erl, Err.Number, Err.Description)
            iERR = 190
            bForceClose = True
            iERR = 200
            Close()
            iERR = 210
        End Try
    End Sub

    Private Function CheckSettings() As Boolean
        Dim iERR As Integer = 10
        Dim AllFields() As String
        Dim sProfile As String
        iERR = 20
        ReDim AllFields(5)
        iERR = 30
        Try
            iERR = 40
            sProfile = GetSetting(OTHSETTINGS_SAVE, "LastUsedProf", "LastUsedProf", "Default Profile")
            iERR = 50
            ' The result stays True unless a duplicate or alias mismatch below sets it to False.
            CheckSettings = True
            iERR = 60
            ' Only the first space-separated word of the stored entry is kept as the field name.
            ' An unset entry gives an empty name.
            TagFLD = Split(GetSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "cbTag", ""), " ")(0)
            iERR = 70
            PcFLD = Split(GetSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "cbCAMPC", ""), " ")(0)
            iERR = 80
            MjEvFLD = Split(GetSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "cbMjrEvents", ""), " ")(0)
            iERR = 90
            EVTFLD = Split(GetSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "cbEVT", ""), " ")(0)
            iERR = 100
            EmptyDateFLD = Split(GetSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "cbEmptyDate", ""), " ")(0)
            iERR = 110
            ExemptFLD = Split(GetSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "cbExempt", ""), " ")(0)
            iERR = 120
            ' "Not" as the first word marks that no exemption field is chosen. That value is also
            ' left out of the alias comparison below.
            If ExemptFLD = "Not" Then
                iERR = 130
                chkExempt.Checked = False
                iERR = 140
                chkExempt.Refresh()
                iERR = 150
            End If
            iERR = 160
            ' A missing key returns "-1", which CBool turns into True. An empty stored value is
            ' also treated as True.
            If GetSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "ckRestoreFilter", "-1") = "" Then
                iERR = 170
                bRestoreFilter = True 'Existing behavior of the plugin prior to adding an option
                iERR = 180
            Else
                iERR = 190
                bRestoreFilter = CBool(GetSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "ckRestoreFilter", "-1"))
                iERR = 200
            End If
            iERR = 210
            AllFields(0) = TagFLD
            iERR = 220
            AllFields(1) = PcFLD
            iERR = 230
            AllFields(2) = MjEvFLD
            iERR = 240
            AllFields(3) = EVTFLD
            iERR = 250
            AllFields(4) = EmptyDateFLD
            iERR = 260
            AllFields(5) = ExemptFLD
            iERR = 270

            'Verify that if the user has selected duplicate fields for their profile settings
            If HasDuplicates(AllFields) Then
                iERR = 280
                CheckSettings = False
                iERR = 290


                'Case where a user has selected multiple fields with the same custom alias
                '  e.g. Text1 vs Text28, Number5 Vs Number19, etc
            ElseIf GetFieldDisplayText(TagFLD) <> GetSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "cbTag", "") Then
                iERR = 300
                CheckSettings = False
                iERR = 310
            ElseIf GetFieldDisplayText(PcFLD) <> GetSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "cbCAMPC", "") Then
                iERR = 320
                CheckSettings = False
                iERR = 330
            ElseIf GetFieldDisplayText(MjEvFLD) <> GetSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "cbMjrEvents", "") Then
                iERR = 340
                CheckSettings = False
                iERR = 350
            ElseIf GetFieldDisplayText(EVTFLD) <> GetSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "cbEVT", "") Then
                iERR = 360
                CheckSettings = False
                iERR = 370
            ElseIf GetFieldDisplayText(EmptyDateFLD) <> GetSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "cbEmptyDate", "") Then
                iERR = 380
                CheckSettings = False
                iERR = 390
            ElseIf ExemptFLD <> "Not" And GetFieldDisplayText(ExemptFLD) <> GetSetting(OTHSETTINGS_SAVE, PROFTAG & sProfile, "cbExempt", "") Then
                iERR = 400
                CheckSettings = False
                iERR = 410
            End If
            iERR = 420
        Catch Ex As Exception
            iERR = 430
            If Not Ex.Data.Contains("Procedure") Then
                iERR = 440
                Ex.Data.Add("Procedure", "CheckSettings")
                iERR = 450
                Ex.Data.Add("ERL", Err.Erl.ToString)
                iERR = 460
            End If
            iERR = 470
            Throw Ex
        End Try
    End Function


    Private Sub SafeFilter(Optional ByVal sFilterName As String = "All Tasks")
        Dim iERR As Integer = 10

        Try

            iERR = 20
            ' For these two screen types, focus is moved to the top pane and the first row is
            ' selected before filtering.
            If objProject.ActiveWindow.TopPane.View.Screen = MSP.PjViewScreen.pjTaskSheet Or objProject.ActiveWindow.TopPane.View.Screen = MSP.PjViewScreen.pjGantt Then
                iERR = 30
                objProject.WindowActivate(TopPane:=True) 'Return focus to the top table
                iERR = 40
                objProject.SelectRow(Row:=0)
                iERR = 50
            End If
            iERR = 60
            objProject.FilterApply(Name:=sFilterName) 'Verifies the Gantt or Outline of the project, set focus, apply the BRIDEVIK Utilities Filter
            iERR = 70
        Catch Ex As Exception
            iERR = 80
            ' If the form is already being force-closed, no second error message is shown.
            If Not bForceClose Then
                iERR = 90
                MessageUser.ShowError(Me, "The utility failed to focus a task based view to filter your Project file, and is unable to continue. " &
                                "Please set the top pane of your project as a task based view and try again.", sApp)
                iERR = 100
            End If
            iERR = 110
            ' This is set before Close so that the later error handlers treat the form as closing.
            bForceClose = True
            iERR = 120
            Close()
            iERR = 130

        End Try
    End Sub

    ''' <summary>
    ''' Any unit constant not listed returns an empty string.
    ''' </summary>
    Private Function GetDurationDisplay(lConstant As Long) As String
        Select Case lConstant
            Case MSP.PjFormatUnit.pjMinute
                GetDurationDisplay = "minutes"
            Case MSP.PjFormatUnit.pjHour
                GetDurationDisplay = "hours"
            Case MSP.PjFormatUnit.pjDay
                GetDurationDisplay = "days"
            Case MSP.PjFormatUnit.pjWeek
                GetDurationDisplay = "weeks"
            Case MSP.PjFormatUnit.pjMonthUnit
                GetDurationDisplay = "months"
            Case Else
                GetDurationDisplay = ""
        End Select
    End Function

    Private Sub cbProfile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbProfile.SelectedIndexChanged
        ' This runs on every selection change. CheckSettings reads the value back as the profile
        ' to load.
        SaveSetting(OTHSETTINGS_SAVE, "LastUsedProf", "LastUsedProf", cbProfile.Text)
    End Sub

    Private Function HasDuplicates(ByVal sValues() As String) As Object

        Dim lRecord As Long
        Dim lCounter As Long
        HasDuplicates = False

        'Verifies that the user has not selected the same field more than once
        For lRecord = LBound(sValues) To UBound(sValues)
            For lCounter = LBound(sValues) To UBound(sValues)
                ' Each pair is compared in both orders. The function stops at the first equal pair
                ' and ignores an element compared with itself.
                If sValues(lRecord) = sValues(lCounter) = True And lRecord <> lCounter Then
                    HasDuplicates = True
                    Exit Function
                End If
            Next
        Next

    End Function

    'Convert column number to a letter
    'Can handle columns up to ZZ
    Private Function ColumnLetter(ByVal ColumnNumber As Integer) As String
        'Quick way to force columnnumber to start at 1
        ColumnNumber = ColumnNumber + 1
        'Find out if it is double letters or not
        If ColumnNumber > 26 Then
            'Double letters
            ColumnLetter = Chr(Int((ColumnNumber - 1) / 26) + 64) & Chr(((ColumnNumber - 1) Mod 26) + 65)
        Else
            'Single letter
            ColumnLetter = Chr(ColumnNumber + 64)
        End If
    End Function

    'Validates that a UID is a member of a task set
    Private Function UIDExists(ByRef oTaskSet As MSP.Tasks, ByVal lUID As Long) As Object
        Dim oTask As MSP.Task
        UIDExists = False

        ' This is a linear scan that stops at the first task with a matching UniqueID.
        For Each oTask In oTaskSet
            If oTask.UniqueID = lUID Then
                UIDExists = True
                Exit For
            End If
        Next
    End Function

    'Unchecks all other menu options, as only one option can be selected at a time
    Private Sub UncheckMnuItems(ByRef TSMenuItem As ToolStripMenuItem, ByRef DropItem As ToolStripDropDownItem)
        Dim oItem As ToolStripMenuItem
        For Each oItem In TSMenuItem.DropDownItems
            ' DropItem keeps its current checked state. Every other item is unchecked.
            If oItem IsNot DropItem Then
                oItem.Checked = False
            End If
        Next
    End Sub

    'Clears the text in the Count and Pass columns of the ListView
    Private Sub ClearAllCheckResults()
        Dim lvItem As ListViewItem
        For Each lvItem In lvwChecks.Items
            ' BRIDEVIK rows have only a result count column. DECM and DCMA rows also reset their
            ' percentage, the two following columns, and the percentage cell colour. Rows in other
            ' groups are left untouched.
            Select Case lvItem.Group.Name
                Case GROUP_BRIDEVIK
                    lvItem.SubItems(1).Text = "-"
                Case GROUP_DECM, GROUP_DCMA
                    lvItem.SubItems(1).Text = "-"
                    lvItem.SubItems(2).Text = "- %"
                    lvItem.SubItems(3).Text = "-"
                    lvItem.SubItems(4).Text = "-"
                    lvItem.SubItems(2).BackColor = DefaultBackColor
            End Select
        Next
    End Sub

End Class
