' This form sets or releases date constraints on Microsoft Project tasks whose chosen text field
' is not empty, working through the host application over late-bound COM calls. Load checks that
' the top pane shows a task view, fills the field dropdowns and restores the last choices from
' saved settings. Either button runs SaveSettings, which turns the dropdown text into field names
' and constants. Execute_Process then records the current view, table and filter, lets PrepFile
' build a known view and Mod_Milestones change the tasks, and finally restores the view and closes
' the form.
Imports System.Runtime.InteropServices
Imports MSProject = Microsoft.Office.Interop.MSProject

Public Class frmMilestoneSetRelease
    ''' <summary>
    ''' Used as the title of every message box and as the application key under which GetSetting and
    ''' SaveSetting keep the dropdown choices.
    ''' </summary>
    Const sApp As String = "Other Utilities - Milestone Set/Release"
    ''' <summary>
    ''' Task table that PrepFile recreates on each run, overwriting any table of the same name.
    ''' </summary>
    Const sMyTable As String = "Table_Milestone_Release"
    ''' <summary>
    ''' Task filter that Mod_Milestones recreates on each run from the chosen milestone field.
    ''' </summary>
    Const sMyFilter As String = "Filter_Milestone_Release"
    ''' <summary>
    ''' Holds the host application. Load sets it only when it is still Nothing, and every Project
    ''' call in the form goes through it.
    ''' </summary>
    Dim objProject As Object
    ''' <summary>
    ''' Captured by Execute_Process before PrepFile changes the window, and applied again once
    ''' Mod_Milestones succeeds.
    ''' </summary>
    Dim sCurrView As String, sCurrTable As String, sCurrFilter As String
    ''' <summary>
    ''' Filled by SaveSettings and passed to Mod_Milestones. The Val fields hold field constants
    ''' that FieldNameToFieldConstant resolved from the bare field names.
    ''' </summary>
    Dim sMSIDField As String, lMSIDFieldVal As Long, _
        sTargetField As String, lTargetFieldVal As Long, sConstField As String
    ''' <summary>
    ''' Backing store for the Version property. Nothing else in this form reads it.
    ''' </summary>
    Dim sVersion As String

    '*---------------------------------------------------*
    '| Property: Version (Assembly version storage)      |
    '*---------------------------------------------------*
    Public Property Version() As String
        Get
            Version = sVersion
        End Get
        Set (ByVal Value As String)
            sVersion = Value
        End Set
    End Property
    '*---------------------------------------------------*
    '| SUB: PopulateDropdowns
    '|
    '| Purpose: Populates the various dropdowns with lists
    '|     of fields
    '*---------------------------------------------------*
    Private Sub PopulateDropdowns()
22710:  On Error GoTo ErrorHandler

22720:  cbConstField.Items.Add("Must Finish On")
22730:  cbConstField.Items.Add("Finish No Later Than")

22740:  cbTargetField.Items.Add("Baseline Finish")
22750:  cbTargetField.Items.Add("Deadline")

22760:  For I = 1 To 30
22770:      cbMSIDField.Items.Add(GetFieldDisplayText("Text" & I))
22780:  Next I
22790:  For I = 1 To 10
22800:      cbTargetField.Items.Add(GetFieldDisplayText("Baseline" & I & "Finish"))
22810:  Next I
22820:  For I = 1 To 10
22830:      cbTargetField.Items.Add(GetFieldDisplayText("Date" & I))
22840:  Next I
22850:  For I = 1 To 10
22860:      cbTargetField.Items.Add(GetFieldDisplayText("Finish" & I))
22870:  Next I

22880:  Exit Sub

' Most field lookups cannot reach this handler, because GetFieldDisplayText catches its own COM
' and null errors and adds an "ERROR" item instead.
ErrorHandler:
22890:  MessageUser.ShowRuntimeError(Me, sApp, "PopulateDropdowns", Erl(), Err.Number, Err.Description)
22900:  Me.Close()
    End Sub

    '*---------------------------------------------------*
    '| Function: GetFieldDisplayText
    '|
    '| Purpose: Display the field description with name
    '|     for various dropdown elements
    '*---------------------------------------------------*
    Private Function GetFieldDisplayText(ByVal sField As String) As String
22910:  Dim sTempText As String

22920:  Try
22930:      sTempText = objProject.CustomFieldGetName(objProject.FieldNameToFieldConstant(sField))

22940:      If sTempText <> "" Then
22950:          GetFieldDisplayText = sField & " (" & sTempText & ")"
22960:      Else
22970:          GetFieldDisplayText = sField
22980:      End If

22990:  Catch ex As NullReferenceException
23000:      GetFieldDisplayText = "ERROR"
23010:  Catch ex As COMException
23020:      GetFieldDisplayText = "ERROR"
23030:  Catch ex As Exception
23040:      MessageUser.ShowRuntimeError(Me, sApp, "GetFieldDisplayText", Erl(), Err.Number, Err.Description)
23050:      Me.Close()
23060:  End Try

    End Function

    ''' <summary>
    ''' CheckView runs first because every later call acts on the top pane. A COM failure in any
    ''' step, including reading the active window's caption, lands in the COMException handler. That
    ''' handler reports that a schedule must be open. A saved choice is restored by setting the box
    ''' text. An empty saved value selects item 0 instead, which is Text1, Baseline Finish or Must
    ''' Finish On, following the order PopulateDropdowns adds them.
    ''' </summary>
    Private Sub frmMilestoneSetRelease_Load(sender As Object, e As EventArgs) Handles MyBase.Load
23070:  Dim sDefaultVal As String

23090:  Try
23100:      If objProject Is Nothing Then
                ' The Project instance that hosts the add-in.
                objProject = AddinModule.CurrentInstance.HostApplication
            End If

23110:      If Not CheckView() Then
23130:          MessageUser.ShowError(Me, "The utility failed to focus a task based view to filter your Project file, and is unable to continue. Please set the top pane of your project as a task based view and try again.", sApp)
23140:          Me.Close()
23150:          Exit Sub
            End If

23170:      objProject.ActiveWindow.Caption()

23180:      PopulateDropdowns()
23190:      sDefaultVal = GetSetting(sApp, "Options", "cbMSIDField", "")
23200:      If sDefaultVal <> "" Then
23210:          cbMSIDField.Text = sDefaultVal
23220:      Else
23230:          cbMSIDField.SelectedIndex = 0
23240:      End If

23250:      sDefaultVal = GetSetting(sApp, "Options", "cbTargetField", "")
23260:      If sDefaultVal <> "" Then
23270:          cbTargetField.Text = sDefaultVal
23280:      Else
23290:          cbTargetField.SelectedIndex = 0
23300:      End If

23310:      sDefaultVal = GetSetting(sApp, "Options", "cbConstField", "")
23320:      If sDefaultVal <> "" Then
23330:          cbConstField.Text = sDefaultVal
23340:      Else
23350:          cbConstField.SelectedIndex = 0
23360:      End If

23370:  Catch ex As COMException
23380:      MessageUser.ShowError(Me, "You must have a valid schedule open to use the utilities.", sApp)
23390:      Me.Close()
23400:  Catch ex As Exception
23410:      MessageUser.ShowRuntimeError(Me, sApp, "frmMilestoneSetRelease_Load", Erl(), Err.Number, Err.Description)
23420:      Me.Close()
23430:  End Try
    End Sub

    '*---------------------------------------------------*
    '| FUNCTION: SaveSettings
    '|
    '| Purpose: Saves the required user defined settings
    '|
    '*---------------------------------------------------*
    Private Function SaveSettings() As Boolean
23440:  On Error GoTo ErrorHandler

23450:  SaveSettings = False

23460:  Call StatusBar("Saving Settings")


23470:  If cbMSIDField.Text <> "" Then
23480:      SaveSetting(sApp, "Options", "cbMSIDField", cbMSIDField.Text)
23490:      sMSIDField = Split(cbMSIDField.Text, " (")(0)
23500:      lMSIDFieldVal = objProject.FieldNameToFieldConstant(sMSIDField)
        Else
            ' Reached when the milestone box is empty, and the function returns False. In the
            ' branch above, an entry such as "Text3 (MS ID)" is cut at the first " (" to give
            ' "Text3" before its constant is resolved. An entry with no custom name passes through
            ' unchanged.
            GoTo InvalidSettings
        End If

23510:  If tabSet.ContainsFocus Then
23520:      If cbTargetField.Text <> "" Then
23530:          SaveSetting(sApp, "Options", "cbTargetField", cbTargetField.Text)
23540:          sTargetField = Split(cbTargetField.Text, " (")(0)
23550:          lTargetFieldVal = objProject.FieldNameToFieldConstant(sTargetField)
            Else
                ' The target and constraint fields are read only while the tab control holds
                ' focus. Otherwise they keep whatever values they had before. The milestone choice
                ' has already been saved when this branch is taken.
                GoTo InvalidSettings
            End If
        
23560:      If cbConstField.Text <> "" Then
23570:          SaveSetting(sApp, "Options", "cbConstField", cbConstField.Text)
23580:          sConstField = cbConstField.Text
            Else
                ' The constraint text is kept whole, not split, because Mod_Milestones assigns it
                ' directly to each task's ConstraintType.
                GoTo InvalidSettings
            End If
23590:  End If

23600:  SaveSettings = True

23610:  Exit Function

' The result is still False from the first assignment, so the click handler does not run the
' process. Any choices saved before this point stay stored.
InvalidSettings:

23620:  MessageUser.ShowError(Me, "Invalid Settings", sApp)
23630:  Exit Function

' A runtime error also leaves the result False, and unlike the other handlers this one does not
' close the form.
ErrorHandler:
23640:  MessageUser.ShowRuntimeError(Me, sApp, "SaveSettings", Erl(), Err.Number, Err.Description)

    End Function

    '*---------------------------------------------------*
    '| SUB: btnSetMilestones_Click
    '|
    '| Purpose: Set Milestones handler
    '*---------------------------------------------------*
    Private Sub btnSetMilestones_Click(sender As Object, e As EventArgs) Handles btnSetMilestones.Click
        ' Both buttons are disabled so a second click cannot start another run. Execute_Process
        ' handles its own errors and returns, so the lines that enable the buttons again still
        ' run.
        If SaveSettings() = True Then
            btnSetMilestones.Enabled = False
            btnReleaseMilestones.Enabled = False
            Execute_Process("Set")
            btnSetMilestones.Enabled = True
            btnReleaseMilestones.Enabled = True
        End If
    End Sub

    '*---------------------------------------------------*
    '| SUB: btnReleaseMilestones_Click
    '|
    '| Purpose: Release Milestones handler
    '*---------------------------------------------------*
    Private Sub btnReleaseMilestones_Click(sender As Object, e As EventArgs) Handles btnReleaseMilestones.Click
        ' Identical to the Set handler except for the action word, which Mod_Milestones uses to
        ' choose its branch.
        If SaveSettings() = True Then
            btnSetMilestones.Enabled = False
            btnReleaseMilestones.Enabled = False
            Execute_Process("Release")
            btnSetMilestones.Enabled = True
            btnReleaseMilestones.Enabled = True
        End If
    End Sub

    '*---------------------------------------------------*
    '| SUB: Execute_Process
    '|
    '| Purpose: Housekeeping routines surrounding main
    '|     subroutine
    '*---------------------------------------------------*
    Private Sub Execute_Process(sAction As String)
23790:  On Error GoTo ErrorHandler


        ' Gather Current View, Table, and Filter for Restoration Post-Process
23800:  objProject.WindowActivate(TopPane:=True)
23810:  sCurrFilter = objProject.ActiveProject.CurrentFilter
23820:  sCurrTable = objProject.ActiveProject.CurrentTable
23830:  sCurrView = objProject.ActiveProject.CurrentView

23840:  Call StatusBar(sAction & " in progress")

23850:  If Not PrepFile() Then Exit Sub

23860:  If Not Mod_Milestones(sAction, sMSIDField, lMSIDFieldVal, lTargetFieldVal, sConstField) Then Exit Sub


        ' Restore Original View, Table, and Filter
23870:  objProject.ViewApply(Name:=sCurrView)

23880:  If sCurrTable <> "" Then
            ' An empty table or filter name is skipped rather than applied, while the view is
            ' always applied again.
            objProject.TableApply(Name:=sCurrTable)
        End If

23890:  If sCurrFilter <> "" Then
            ' Restoring the filter last means it acts on the view and table that have just been
            ' put back.
            objProject.FilterApply(Name:=sCurrFilter)
        End If

23900:  objProject.SelectBeginning()

23910:  StatusBar("")

23920:  MessageUser.ShowInfo(Me, "Process Complete", sApp)
23930:  Me.Close()

23940:  On Error GoTo 0

23950:  Exit Sub

' Covers failures while capturing or restoring the view. When PrepFile or Mod_Milestones fails,
' the earlier Exit Sub skips restoration, leaving the Gantt Chart view with the temporary table
' and filter.
ErrorHandler:
23960:  MessageUser.ShowRuntimeError(Me, sApp, "Execute_Process", Erl(), Err.Number, Err.Description)
23970:  Me.Close()
        Exit Sub

    End Sub

    '*---------------------------------------------------*
    '| FUNCTION: PrepFile
    '|
    '| Purpose: Preparing the view, filter, sort and table
    '|     to be used by the primary process; True when done
    '*---------------------------------------------------*
    Private Function PrepFile() As Boolean
23980:  On Error GoTo ErrorHandler

        'Activate the top pane
23990:  objProject.WindowActivate(TopPane:=True)

        'Set to Gantt View Before Beginning
24000:  objProject.ViewApply(Name:="Gantt Chart")

        'Set to All Task Filter
24010:  objProject.FilterApply(Name:="All Tasks")

        ' Sort by ID
24020:  objProject.Sort(Key1:="ID", Ascending1:=True, Renumber:=False)

        ' Show all subtasks
24030:  Call Do_OutlineShowAllTasks()

        ' Create Table
24040:  objProject.TableEdit(Name:=sMyTable, TaskTable:=True, Create:=True, OverwriteExisting:=True, FieldName:="ID", Title:="", Width:=10, Align:=2, ShowInMenu:=False, LockFirstColumn:=False, DateFormat:=255, RowHeight:=1, AlignTitle:=1)
24050:  objProject.TableEdit(Name:=sMyTable, TaskTable:=True, NewFieldName:="Constraint Type", Title:="", Width:=10, Align:=2, LockFirstColumn:=False, DateFormat:=255, RowHeight:=1, AlignTitle:=1)
24060:  objProject.TableApply(Name:=sMyTable)

24070:  On Error GoTo 0

        ' Reaching here means the Gantt Chart view, the All Tasks filter, the ID sort, the
        ' expanded outline and the ID and Constraint Type table are all in place. Release depends
        ' on that column being present.
        PrepFile = True
24080:  Exit Function

' A failure here returns False and closes the form before Mod_Milestones runs.
ErrorHandler:
24090:  MessageUser.ShowRuntimeError(Me, sApp, "PrepFile", Erl(), Err.Number, Err.Description)
24100:  Me.Close()
        Exit Function

    End Function

    '*---------------------------------------------------*
    '| SUB: Do_OutlineShowAllTasks
    '|
    '| Purpose: Shows all outline levels of the tasks,
    '|     ignoring any error raised by the call
    '*---------------------------------------------------*
    Private Sub Do_OutlineShowAllTasks()
        ' Have to disable error trapping, as if there are no hidden tasks, the following fails
24110:  On Error Resume Next

24120:  objProject.OutlineShowAllTasks()
    End Sub

    ''' <summary>
    ''' Only tasks whose milestone text field is not empty pass the filter, and summary rows are
    ''' hidden. Both actions rely on this: Release writes into every visible row. False means a
    ''' step failed and was reported.
    ''' </summary>
    Public Function Mod_Milestones(ByVal sAction As String, ByVal sMSIDField As String, ByVal lMSIDFieldVal As MSProject.PjField, ByVal lTargetDateFieldVal As MSProject.PjField, ByVal sConstField As String) As Boolean
24160:  On Error GoTo ErrorHandler

24170:  objProject.FilterEdit(Name:=sMyFilter, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:=sMSIDField, Test:="does not equal", Value:="", ShowInMenu:=False, ShowSummaryTasks:=False)
24180:  objProject.FilterApply(Name:=sMyFilter)

24190:  objProject.SelectSheet()

        ' SelectSheet selects every visible row, so the selection's Tasks are exactly the tasks
        ' the new filter lets through.
        Dim oMilestones As MSProject.Tasks, oMilestone As MSProject.Task
24200:  oMilestones = objProject.ActiveSelection.Tasks

24210:  If oMilestones Is Nothing Then
24220:      MessageUser.ShowInfo(Me, "No milestones have been identified", sApp)
            ' An empty result counts as success, so Execute_Process still restores the view and
            ' reports completion.
            Mod_Milestones = True
24230:      Exit Function
        End If


24250:  If sAction = "Set" Then

            ' Set visits each selected task and skips blank entries. It reports and skips summary
            ' tasks, and constrains only tasks whose target field reads as a date under IsDate.
            ' For example, a target value "NA" produces a message and leaves that task unchanged.
            ' The constraint type is written before the constraint date.
            Dim iMSID As Integer

24280:      For Each oMilestone In oMilestones
24290:          If Not oMilestone Is Nothing Then
                    ' Captured so the missing-date message can name the task.
                    iMSID = oMilestone.ID

24300:              If oMilestone.Summary Then
24310:                  MessageUser.ShowError(Me, "You cannot constrain a summary task. Task ID '" & oMilestone.ID & "' is a Summary and will be skipped." & vbCrLf & "Please ensure you have the right Text field listed as the Milestone Field.", sApp)
24320:              Else
24340:                  If IsDate(oMilestone.GetField(lTargetDateFieldVal)) = True Then
24350:                      oMilestone.ConstraintType = sConstField

24360:                      oMilestone.ConstraintDate = oMilestone.GetField(lTargetDateFieldVal)
24370:                  Else
24380:                      MessageUser.ShowError(Me, "Activity ID " & iMSID & " does not have a target date defined", sApp)
24390:                  End If
24400:              End If
                End If
            Next



24410:  ElseIf sAction = "Release" Then

24420:      objProject.SelectTaskColumn(Column:="Constraint Type")

24430:      objProject.SelectBeginning()

24440:      objProject.SelectTaskField(Row:=0, Column:="Constraint Type")
24450:      objProject.SetTaskField(Field:="Constraint Type", Value:="As Soon As Possible")

            ' Select Constraint type
24460:      objProject.SelectTaskField(Row:=0, Column:="Constraint Type")

24470:      objProject.SelectTaskColumn(Column:="Constraint Type")
24480:      objProject.FillDown(Down:=True)

24490:  End If

24500:  On Error GoTo 0
        ' For Release, the first visible row's Constraint Type is set to As Soon As Possible, and
        ' FillDown copies it down the selected column. Every row the filter leaves visible is
        ' released, and no date is written. An action other than Set or Release changes nothing
        ' and still returns True.
        Mod_Milestones = True
24510:  Exit Function

' Any failure while setting or releasing returns False and closes the form. Changes already
' written to tasks remain.
ErrorHandler:
24520:  MessageUser.ShowRuntimeError(Me, sApp, "Mod_Milestones", Erl(), Err.Number, Err.Description)
24530:  Me.Close()
        Exit Function
    End Function

    ''' <summary>
    ''' Every close path, including load failures and completion, passes through here. The result
    ''' is set to Abort.
    ''' </summary>
    Private Sub frmMilestoneSetRelease_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' A caller reading DialogResult sees Abort after a completed run as well as after a
        ' failure.
        DialogResult = DialogResult.Abort
    End Sub

    ''' <summary>
    ''' DoEvents lets pending window messages run and Refresh redraws the strip, so the new text
    ''' shows before the long COM work that follows.
    ''' </summary>
    Private Sub StatusBar(ByVal sStat As String)
24580:  Try
24590:      System.Windows.Forms.Application.DoEvents()
24600:      tsslStatus.Text = sStat
24610:      StatusStrip.Refresh()
24620:  Catch ex As Exception
24630:      MessageUser.ShowRuntimeError(Me, sApp, "StatusBar", Erl(), Err.Number, Err.Description)
24640:      Me.Close()
24650:  End Try
    End Sub

    ''' <summary>
    ''' Only a task sheet or Gantt screen in the top pane is accepted. In that case the top pane is
    ''' activated and row 0 selected, and any exception counts as False, so Load closes the form
    ''' with the view message.
    ''' </summary>
    Private Function CheckView() As Boolean
24660:  Try
24670:      If objProject.ActiveWindow.TopPane.View.Screen = MSProject.PjViewScreen.pjTaskSheet Or objProject.ActiveWindow.TopPane.View.Screen = MSProject.PjViewScreen.pjGantt Then
24680:          objProject.WindowActivate(TopPane:=True)
24690:          objProject.SelectRow(Row:=0)
24700:          CheckView = True
24710:      Else
24720:          CheckView = False
24730:      End If

24740:  Catch ex As Exception
24750:      CheckView = False
24760:  End Try
    End Function

End Class
