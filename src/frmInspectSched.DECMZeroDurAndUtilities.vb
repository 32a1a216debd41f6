' Scores a zero-duration planning package check on the active Microsoft Project file, and supplies
' small helpers for the form. The check keeps rebuilding one named filter with ANDed conditions.
' After each rebuild it applies the filter, selects the whole sheet and counts
' ActiveSelection.Tasks to get a denominator, an offending count and, when exemptions are on, an
' exempt count. StoreMilestones, ReleaseMilestones and ResetMilestones share the Milestone
' structure. ReleaseMilestones overwrites ConstraintType and Deadline, so only values captured by
' StoreMilestones beforehand can be written back by ResetMilestones. The other helpers update the
' status strip, format custom field names, look up saved profiles in the current user's registry
' and convert between days and minutes.
Imports System.ComponentModel
Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Imports System.Runtime
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports System
Imports ADDIN = AddinExpress.MSO

Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prefix joined to a profile name before it is matched against registry subkey names, so
    ''' profile "Weekly" matches the subkey "Profile: Weekly", ignoring case.
    ''' </summary>
    Private Const PROFTAG As String = "Profile: "

#Region " CHECK "

    ''' <summary>
    ''' Returns Count (offending PPs), Denom (all PPs that pass the filter), Percentage, Goal text
    ''' and a boolean Score. Exempt is -1 when exemptions are off; otherwise it is set from the
    ''' exempt pass, and only when that selection is not Nothing. Any exception is tagged with this
    ''' procedure's name and rethrown to the caller.
    ''' </summary>
    Public Function check_DECM_ZeroDurPP(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
        'CHECK NAME:        Zero-Duration Planning Packages
        'VERSION:           2.00
        'PURPOSE:           Checks for PPs with a baseline duration of one day or less
        'RESULTS:           Returns the percentage of offending tasks to total PPs
        'GOAL SCORE:        <= 10%
        'NOTES:             EVT field should be alphanumeric

        Dim oZeroTasks As MSProject.Tasks, oRow As MSProject.Task
        Dim dCount As Double, dDenom As Double
        Dim lGoal As Long
        Dim iStep As Integer = 10
        Dim oMilestones() As Milestone

        oZeroTasks = Nothing
        iStep = 20
        dCount = 0
        iStep = 30
        dDenom = 0
        ' Threshold in percent, used both for the Goal text and for the Score comparison.
        lGoal = 10
        iStep = 40

        Try

            iStep = 50
            ' Create and OverwriteExisting wipe any conditions left by an earlier check, so the
            ' filter starts with just "EVT field equals PP".
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:=EVTFLD, Test:="equals", Value:="PP", Operation:="And", ShowSummaryTasks:=False)
            iStep = 60

            If bUseExempt = True Then
                iStep = 70
                ' The later edits append to this same filter without Create, so this exclusion
                ' stays in force for the offending count too. Exempt PPs are therefore left out of
                ' both the numerator and the denominator.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:=ExemptFLD, NewFieldName:="", Test:="does not contain", Value:=sExemptCode, Operation:="And", ShowSummaryTasks:=False)
                iStep = 80

            Else
                iStep = 90
                ' Marks that exemptions were not applied, so a caller can tell this apart from a
                ' real exempt count of zero.
                check_DECM_ZeroDurPP.Exempt = -1
                iStep = 100
            End If

            iStep = 110
            ' The filter must be applied and the sheet selected before ActiveSelection reflects
            ' the tasks that pass it.
            SafeFilter(FILTERNAME)
            iStep = 120
            objProject.SelectSheet()
            iStep = 130
            oZeroTasks = objProject.ActiveSelection.Tasks
            iStep = 140

            If Not oZeroTasks Is Nothing Then
                iStep = 150
                dDenom = oZeroTasks.Count
                iStep = 160
            Else
                iStep = 170
                ' With no selection the count also stays 0, so Percentage is 0 and Score is True.
                dDenom = 1      'prevent a div/0 if no PPs at all
                iStep = 180
            End If

            'Redo the filter to find PPs with zero duration
            'rebuild the filter
            iStep = 190
            ' Adds an ANDed Baseline Duration condition to the existing filter, narrowing the PP
            ' set found above down to the offending PPs.
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="Baseline Duration", NewFieldName:="", Test:="is less than or equal to", Value:="1", Operation:="And", ShowSummaryTasks:=False)

            iStep = 200
            SafeFilter(FILTERNAME)
            iStep = 210
            objProject.SelectSheet()
            iStep = 220
            oZeroTasks = objProject.ActiveSelection.Tasks
            iStep = 230

            'now we have found the offending tasks
            If Not oZeroTasks Is Nothing Then
                iStep = 240
                dCount = oZeroTasks.Count
                iStep = 250
                ' Runs only when a selection exists, so nothing is tagged when no offending PPs
                ' are found.
                InsertCurrentTag(sKey, oZeroTasks)
                iStep = 260
            End If

            iStep = 270
            If bUseExempt = True Then       'need to remove the exempt ones from the count
                iStep = 280
                ' The filter is rebuilt from scratch, then ANDed with "contains" the exempt code
                ' and a baseline duration of one day or less. This pass only fills Exempt and does
                ' not change Count or Denom.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:=EVTFLD, Test:="equals", Value:="PP", Operation:="And", ShowSummaryTasks:=False)
                iStep = 290
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:=ExemptFLD, NewFieldName:="", Test:="contains", Value:=sExemptCode, Operation:="And", ShowSummaryTasks:=False)
                iStep = 300
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="Baseline Duration", NewFieldName:="", Test:="is less than or equal to", Value:="1", Operation:="And", ShowSummaryTasks:=False)
                iStep = 310
                SafeFilter(FILTERNAME)
                iStep = 320
                objProject.SelectSheet()
                iStep = 330
                oZeroTasks = objProject.ActiveSelection.Tasks
                iStep = 340

                If Not oZeroTasks Is Nothing Then
                    iStep = 350
                    ' Offending tasks here are already counted in Count, since the earlier filter
                    ' never included a contains-exempt condition. This figure is reported beside
                    ' Count and is not subtracted from it.
                    check_DECM_ZeroDurPP.Exempt = oZeroTasks.Count
                    iStep = 360
                End If

                iStep = 370
            End If

            'at this point we know the count, the denom and the answer
            iStep = 380
            check_DECM_ZeroDurPP.Count = dCount
            iStep = 390
            check_DECM_ZeroDurPP.Denom = dDenom
            iStep = 400
            ' For example, 3 offending out of 40 gives 7.5, and Score is True because 7.5 <= 10.
            ' Five out of 40 gives 12.5, so Score is False.
            check_DECM_ZeroDurPP.Percentage = (dCount / dDenom) * 100

            iStep = 410
            check_DECM_ZeroDurPP.Goal = " <= " & lGoal
            iStep = 420
            check_DECM_ZeroDurPP.Score = (check_DECM_ZeroDurPP.Percentage <= lGoal)

            iStep = 430

        Catch ex As Exception
            iStep = 440
            ' The tags are added only if no inner routine has already tagged the exception, so the
            ' innermost procedure name survives the rethrow.
            If Not (ex.Data.Contains("Procedure")) Then
                iStep = 450
                ex.Data.Add("Procedure", "check_DECM_ZeroDurPP")
                iStep = 460
                ex.Data.Add("ERL", Err.Erl.ToString)
                iStep = 470
            End If
            iStep = 480
            Throw ex
        End Try

    End Function

#End Region

#Region " UTILITY FUNCTIONS "

    ''' <summary>
    ''' Refresh forces the strip to repaint immediately, so the text appears while a long check is
    ''' still running. If setting the text raises ArgumentException, the label is blanked instead.
    ''' </summary>
    Private Sub StatusBar(ByVal sStat As String)
        Dim iStep As Integer = 10
        Try
            iStep = 20
            tsslStatus.Text = sStat
            iStep = 30
            StatusStrip.Refresh()
            iStep = 40
        Catch ex As ArgumentException
            iStep = 50
            tsslStatus.Text = ""
            iStep = 60
        End Try
    End Sub

    ''' <summary>
    ''' For example, a field with custom name "EVT" returns "Text1 (EVT)", while an unnamed field
    ''' returns just "Text1". Null or COM failures return "ERROR". Any other exception reports the
    ''' error, sets bForceClose, calls RestoreProjAuto and closes the form, leaving the return value
    ''' Nothing.
    ''' </summary>
    Private Function GetFieldDisplayText(ByVal sField As String) As String
        'description is optional
        Dim sFieldDescription As String
        Dim iStep As Integer = 10

        iStep = 20
        Try
            iStep = 30
            sFieldDescription = objProject.CustomFieldGetName(objProject.FieldNameToFieldConstant(sField))
            iStep = 40
            If sFieldDescription <> "" Then
                iStep = 50
                GetFieldDisplayText = sField & " (" & sFieldDescription & ")"
                iStep = 60
            Else
                iStep = 70
                GetFieldDisplayText = sField
                iStep = 80
            End If
            iStep = 90
        Catch ex As NullReferenceException
            iStep = 100
            GetFieldDisplayText = "ERROR"
        Catch ex As COMException
            iStep = 120
            GetFieldDisplayText = "ERROR"

        Catch ex As Exception
            iStep = 140
            MessageUser.ShowRuntimeError(Me, sApp, "GetFieldDisplayText", Err.Erl, Err.Number, Err.Description)
            iStep = 150
            bForceClose = True
            iStep = 160
            RestoreProjAuto()
            iStep = 170
            Me.Close()
            iStep = 180
        End Try

    End Function

    ''' <summary>
    ''' Looks under the current user's key that VB SaveSetting writes for the app
    ''' "SharedFlds_OthUtils", where each profile is a section subkey. Returns False when that key
    ''' does not exist or no subkey matches. The result is returned as Object holding a Boolean.
    ''' </summary>
    Private Function ProfExists(ByVal sProfileName As String)
        Dim regSettings As RegistryKey
        Dim SKey As String
        Dim sReturn As Object, sSubKeys() As String

        'initialize
        sReturn = False

        regSettings = Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\SharedFlds_OthUtils")
        If regSettings Is Nothing Then
            'no entries, return false
        Else

            sSubKeys = regSettings.GetSubKeyNames()
            For Each SKey In sSubKeys
                If StrComp(PROFTAG & sProfileName, SKey, CompareMethod.Text) = 0 Then
                    'profile found
                    sReturn = True
                    'only deal with the one at hand
                    regSettings.Close()
                    ' The key is closed before the jump, because the GoTo skips the Close after
                    ' the loop.
                    GoTo ProfFound
                End If
            Next
            regSettings.Close()
        End If

ProfFound:
        Return sReturn

    End Function

    ''' <summary>
    ''' For example, 2 days at 8 hours per day gives 2 * 8 * 60 = 960 minutes.
    ''' </summary>
    Private Function DaystoMins(ByVal sgDays As Single, ByVal sgHoursInDay As Single) As Single

        DaystoMins = sgDays * sgHoursInDay * 60

    End Function

    ''' <summary>
    ''' The inverse of DaystoMins: 960 minutes at 8 hours per day gives 960 / 480 = 2. Single
    ''' division does not throw, so 0 hours per day yields Infinity, or NaN when the minutes are
    ''' also 0.
    ''' </summary>
    Private Function MinsToDays(ByVal sgMinutes As Single, ByVal sgHoursInDay As Single) As Single

        MinsToDays = sgMinutes / (60 * sgHoursInDay)

    End Function

    ''' <summary>
    ''' Builds one entry per non-Nothing task. ID is always saved, but ConstDate, ConstType and
    ''' Deadline are saved only when they pass IsDate or IsNumeric. Returns Nothing when no tasks
    ''' were stored or when any error occurs. ResetMilestones calls LBound on its argument, so a
    ''' Nothing array falls into its error message.
    ''' </summary>
    Private Function StoreMilestones(ByVal oFilteredTasks As MSProject.Tasks)
        'stores the milestone data in an array of the custom udt Milestone

        Dim oMilestones() As Milestone
        Dim oRow As MSProject.Task

        Dim lCtr As Long
        Dim iStep As Integer = 10

        iStep = 20

        iStep = 30
        iStep = 40
        Try
            iStep = 50
            ' Starting at -1 puts the first stored task at index 0, and lets lCtr >= 0 later mean
            ' that at least one entry exists.
            lCtr = -1
            iStep = 60
            For Each oRow In oFilteredTasks
                iStep = 70
                If Not oRow Is Nothing Then
                    iStep = 80
                    lCtr = lCtr + 1
                    iStep = 90
                    ' Grows the array by one element per task, preserving the entries already
                    ' stored.
                    ReDim Preserve oMilestones(lCtr)
                    iStep = 100

                    'get the milestone
                    oMilestones(lCtr).ID = oRow.ID
                    iStep = 110
                    If IsDate(oRow.ConstraintDate) Then
                        oMilestones(lCtr).ConstDate = oRow.ConstraintDate
                    End If
                    iStep = 120
                    If IsNumeric(oRow.ConstraintType) Then
                        oMilestones(lCtr).ConstType = oRow.ConstraintType
                    End If
                    iStep = 130
                    If IsDate(oRow.Deadline) Then
                        oMilestones(lCtr).Deadline = oRow.Deadline
                    End If
                    iStep = 140

                End If
            Next

            iStep = 150
            If lCtr >= 0 Then
                iStep = 160
                StoreMilestones = oMilestones
            Else
                iStep = 180
                StoreMilestones = Nothing
            End If

        Catch ex As Exception
            iStep = 210
            'no milestones were stored
            StoreMilestones = Nothing
        End Try


    End Function

    ''' <summary>
    ''' Sets each task to As Soon As Possible and clears its deadline by assigning "NA". If a task
    ''' fails, the loop stops and a message is shown, but tasks already processed stay changed.
    ''' </summary>
    Private Sub ReleaseMilestones(ByVal oFilteredTasks As MSProject.Tasks)
        Dim oRow As MSProject.Task
        Dim iStep As Integer = 10

        Try
            iStep = 20
            For Each oRow In oFilteredTasks
                iStep = 30
                If Not oRow Is Nothing Then
                    iStep = 40
                    oRow.ConstraintType = MSProject.PjConstraint.pjASAP
                    iStep = 50
                    oRow.Deadline = "NA"
                    iStep = 60
                End If
            Next
            iStep = 70
        Catch ex As Exception
            iStep = 80
            MessageUser.ShowError(Me, "The process failed to release the milestones in your project. Please close the file without saving and contact Contoso Support for assistance.", sApp)
            iStep = 90
        End Try

    End Sub

    ''' <summary>
    ''' Finds each task by its stored ID in ActiveProject.Tasks and writes back only the fields that
    ''' pass the same checks used when storing, setting the constraint type before the constraint
    ''' date. The first failure ends the loop with a message, leaving the remaining tasks
    ''' unrestored.
    ''' </summary>
    Private Sub ResetMilestones(ByVal oMilestones() As Milestone)
        Dim lCtr As Long
        Dim iStep As Integer = 10

        iStep = 20
        Try
            iStep = 30
            For lCtr = LBound(oMilestones) To UBound(oMilestones)
                iStep = 40
                If IsNumeric(oMilestones(lCtr).ConstType) Then
                    objProject.ActiveProject.Tasks(oMilestones(lCtr).ID).ConstraintType = oMilestones(lCtr).ConstType
                End If
                iStep = 50
                If IsDate(oMilestones(lCtr).ConstDate) Then
                    objProject.ActiveProject.Tasks(oMilestones(lCtr).ID).ConstraintDate = oMilestones(lCtr).ConstDate
                End If
                iStep = 60
                If IsDate(oMilestones(lCtr).Deadline) Then
                    objProject.ActiveProject.Tasks(oMilestones(lCtr).ID).Deadline = oMilestones(lCtr).Deadline
                End If
                iStep = 70
            Next
            iStep = 80
        Catch ex As Exception
            'milestone was not set - need to pass this info
            iStep = 90
            MessageUser.ShowError(Me, "The milestone field and constraints were not restored properly after performing the check. Please close the file without saving and contact Contoso Support.", sApp)
            iStep = 100
        End Try

    End Sub

    ''' <summary>
    ''' Sets the tag field's attribute to formula and then to none, with no summary calculation,
    ''' indicators or rolldown. Errors are tagged and rethrown in the same way as in the check.
    ''' </summary>
    Private Sub RemoveCurrentTags()
        'remove the custom field that was used to flag offending tasks
        Dim iStep As Integer = 10

        Try
            iStep = 20
            objProject.CustomFieldPropertiesEx(FieldID:=objProject.FieldNametoFieldConstant(TagFLD), Attribute:=MSProject.PjFieldAttributes.pjFieldAttributeFormula, SummaryCalc:=MSProject.PjSummaryCalc.pjCalcNone, GraphicalIndicators:=False, AutomaticallyRolldownToAssn:=False)
            iStep = 30
            objProject.CustomFieldPropertiesEx(FieldID:=objProject.FieldNametoFieldConstant(TagFLD), Attribute:=MSProject.PjFieldAttributes.pjFieldAttributeNone, SummaryCalc:=MSProject.PjSummaryCalc.pjCalcNone, GraphicalIndicators:=False, AutomaticallyRolldownToAssn:=False)
            iStep = 40

        Catch ex As Exception
            iStep = 50
            If Not (ex.Data.Contains("Procedure")) Then
                iStep = 60
                ex.Data.Add("Procedure", "RemoveCurrentTags")
                iStep = 70
                ex.Data.Add("ERL", Err.Erl.ToString)
                iStep = 80
            End If
            iStep = 90
            Throw ex
        End Try

    End Sub

#End Region

End Class
