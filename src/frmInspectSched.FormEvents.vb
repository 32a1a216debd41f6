' Event handlers for a schedule-inspection form that lists checks against the active Microsoft
' Project schedule. The menu items pick a check configuration, which is stored through the
' Configuration property and used to refill the list; Load reads the host project's state and
' fills the list with the stored configuration. Item ticks are kept in step with the select-all
' box, clicking a row opens that check's result, and the run button validates the project before
' calling RunChecks. The handlers share the IgnoreEvents flag to suppress reentrant check events,
' and bForceClose, which a handler sets before closing the form after a fatal error so that
' FormClosing skips its edit-mode guard.
Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The setter looks the name up in the pipe-delimited AvailableConfigs, wrapping it in pipes so
    ''' only a whole entry matches; for example, "DC" is not found inside "|DCMA|", so it falls
    ''' back, while "DCMA" is kept.
    ''' </summary>
    Public Property Configuration As String
        Get
            Return CurrentConfig
        End Get
        Set(ByVal value As String)
            ' An empty or unknown name falls back to "BRIDEVIK".
            If String.IsNullOrEmpty(value) Or InStr(AvailableConfigs, "|" & value & "|") = 0 Then
                CurrentConfig = "BRIDEVIK"
            Else
                CurrentConfig = value
            End If
        End Set
    End Property

    Private Sub mnuiDCMA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuiDCMA.Click
        ' Each menu handler follows the same three steps: store the configuration through the
        ' validating setter, update the menu group's check marks using the clicked item, and
        ' refill the list.
        Me.Configuration = "DCMA"
        UncheckMnuItems(mnusChecks, mnuiDCMA)
        ' Menu clicks pass True here, while Load passes False when filling the list for the first
        ' time.
        PopulateFormItems("DCMA", True)
    End Sub

    Private Sub mnuiDECM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuiDECM.Click
        Me.Configuration = "DECM"
        UncheckMnuItems(mnusChecks, mnuiDECM)
        PopulateFormItems("DECM", True)
    End Sub

    Private Sub mnuiBRIDEVIK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuiBRIDEVIK.Click
        Me.Configuration = "BRIDEVIK"
        UncheckMnuItems(mnusChecks, mnuiBRIDEVIK)
        PopulateFormItems("BRIDEVIK", True)
    End Sub

    Private Sub mnuiAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuiAll.Click
        Me.Configuration = "ALL"
        UncheckMnuItems(mnusChecks, mnuiAll)
        PopulateFormItems("ALL", True)
    End Sub

    ''' <summary>
    ''' Columns 0 and 1 cannot be resized: the drag is cancelled and NewWidth is reset to the
    ''' current width, so the column keeps its size even while the drag is in progress.
    ''' </summary>
    Private Sub lvwChecks_ColumnWidthChanging(ByVal Sender As Object, ByVal E As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles lvwChecks.ColumnWidthChanging

        For Each intIDX As Integer In New Integer() {0, 1}

            If E.ColumnIndex = intIDX Then
                E.Cancel = True
                E.NewWidth = Me.lvwChecks.Columns(intIDX).Width

            End If
        Next intIDX

    End Sub

    ''' <summary>
    ''' A click that lands on the tick box (the StateImage part of the row) returns early, so
    ''' ticking a check does not open its result. A result opens when the row text lacks "Critical
    ''' Path" and the second column is not "-", or when the row is the Critical Path Length Index.
    ''' The row's Index is used as the index into ItemArr, so ItemArr must stay in the same order as
    ''' the list rows. A NullReferenceException with no "Procedure" entry in its Data simply
    ''' returns, while any other error force-closes the form.
    ''' </summary>
    Private Sub lvwChecks_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwChecks.MouseClick
10:     Dim lvwInfo As ListViewHitTestInfo = Me.lvwChecks.HitTest(e.X, e.Y)
20:
30:
40:     Try
50:         If lvwInfo.Location.ToString = "StateImage" Then Exit Sub
60:         If Not IsNothing(lvwInfo.Item) And Not IsNothing(lvwInfo.Item.SubItems(1)) Then

70:             Dim lviTemp As ListViewItem = lvwInfo.Item
80:             Dim lvsiTemp As ListViewItem.ListViewSubItem = lviTemp.SubItems(1)

90:             If (InStr(lviTemp.Text, "Critical Path") = 0 And lvsiTemp.Text <> "-") Or InStr(lviTemp.Text, "Critical Path Length Index") > 0 Then
100:                ViewCheckResult(Me.ItemArr(lviTemp.Index).Key)
110:            End If
120:        End If
130:    Catch nrEx As System.NullReferenceException
140:        If nrEx.Data.Contains("Procedure") Then
150:            MessageUser.ShowRuntimeError(Me, sApp, nrEx.Data("Procedure").ToString, Err.Erl, Err.Number, nrEx.Message)
160:        Else
170:            Exit Sub
            End If
190:    Catch ex As Exception
200:        If ex.Data.Contains("Procedure") Then
210:            MessageUser.ShowRuntimeError(Me, sApp, ex.Data("Procedure").ToString, Err.Erl, Err.Number, ex.Message)
220:        Else
230:            MessageUser.ShowRuntimeError(Me, sApp, "btn_RunChecks", Err.Erl, Err.Number, ex.Message)
240:        End If
250:        Me.bForceClose = True
260:        Me.Close()
270:    End Try
    End Sub

    ''' <summary>
    ''' A forced close skips the edit-mode check and the RestoreProjAuto call. A normal close is
    ''' cancelled while Project is in edit mode. Both paths mark the form closed in AddinModule.
    ''' </summary>
    Private Sub frmBRIDEVIK_SchedCheck_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
10:     Try
20:         If Me.bForceClose = True Then
60:             AddinModule.CurrentInstance.bInspectSchedOpen = False
70:             Me.DialogResult = Windows.Forms.DialogResult.Abort
80:         Else
90:             If Not AddinModule.CurrentInstance.InEditMode(AddinModule.CurrentInstance.HostApplication) Then

100:                If Not Me.objProject Is Nothing Then
110:                    Me.RestoreProjAuto()
130:                End If

140:                AddinModule.CurrentInstance.bInspectSchedOpen = False
150:                Me.DialogResult = Windows.Forms.DialogResult.Abort
160:            Else
170:                MessageUser.ShowInfo(Me, "You are currently in edit mode. Please cancel any edit actions (such as editing a Task Name) and try closing the form again.", sApp)
180:                Me.DialogResult = Windows.Forms.DialogResult.None
190:                e.Cancel = True
200:            End If
210:        End If
220:    Catch ex As Exception
230:        MessageUser.ShowRuntimeError(Me, sApp, "frmBRIDEVIK_SchedCheck_FormClosing", Err.Erl, Err.Number, Err.Description)
240:        Me.bForceClose = True
250:        Me.Close()
260:    End Try
    End Sub

    ''' <summary>
    ''' IgnoreEvents is cleared only after the list has been filled. The warning icon appears when
    ''' the status date's time of day differs from the project's default finish time: with 08:00 AM
    ''' against 05:00 PM it is shown, and with 05:00 PM against 05:00 PM it is hidden. bProj10Pro
    ''' requires a version of 14 or later and the Professional edition. The current filter and the
    ''' calculation mode are saved. A COMException at any step is treated as meaning no schedule is
    ''' open, and the form is force-closed.
    ''' </summary>
    Private Sub frmInspectSched_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
10:     Try

20:         Me.lvwChecks.DoubleBuffering(True)
30:         AddinModule.CurrentInstance.bInspectSchedOpen = True
40:         If Me.objProject Is Nothing Then Me.objProject = AddinModule.CurrentInstance.HostApplication
50:         Me.bProj10Pro = (CLng(Me.objProject.Version) >= 14 AndAlso Me.objProject.Edition = Microsoft.Office.Interop.MSProject.PjEditionType.pjEditionProfessional)
60:         Me.PopulateFormItems(Me.CurrentConfig, False)
70:         Me.lblStatusDate.Text = Format(Me.objProject.ActiveProject.StatusDate, "MM/dd/yyyy hh:mm tt")
80:         Me.lblStatusDate.Refresh()
90:         If Format(Me.objProject.ActiveProject.StatusDate, "hh:mm tt") <> Format(Me.objProject.ActiveProject.DefaultFinishTime, "hh:mm tt") Then
100:            Me.picbxStatWarn.Visible = True
110:            Me.picbxStatWarn.Enabled = True
120:        Else
130:            Me.picbxStatWarn.Visible = False
140:            Me.picbxStatWarn.Enabled = False
150:        End If
160:        Me.IgnoreEvents = False
170:        Me.UserFilter = Me.objProject.ActiveProject.CurrentFilter
180:        Me.iDefaultCalc = CInt(Me.objProject.Calculation)
190:    Catch cex As Runtime.InteropServices.COMException
200:        MessageUser.ShowError(Me, "You must have a valid schedule open in order to use the utilities.", sApp)
210:        Me.bForceClose = True
220:        Me.Close()
230:    Catch ex As Exception
240:        MessageUser.ShowRuntimeError(Me, sApp, "frmBRIDEVIK_SchedCheck_Load", Err.Erl, Err.Number, Err.Description)
250:        Me.bForceClose = True
260:        Me.Close()
270:    End Try
    End Sub

    ''' <summary>
    ''' IgnoreEvents is set around the loop so that lvwChecks_ItemChecked does not react to each
    ''' item being changed. Rows whose text contains "NOT APPLICABLE", in any letter case, are left
    ''' as they are.
    ''' </summary>
    Private Sub ck_SelectAll_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ck_SelectAll.CheckStateChanged
10:     Dim lviCheck As ListViewItem
20:     Try
30:         If Not Me.IgnoreEvents Then
40:             Me.IgnoreEvents = True
50:             For Each lviCheck In Me.lvwChecks.Items
60:                 If InStr(UCase(lviCheck.Text), "NOT APPLICABLE") = 0 Then
70:                     lviCheck.Checked = Me.ck_SelectAll.Checked
80:                 End If
90:             Next
100:            Me.IgnoreEvents = False
110:        End If
120:    Catch ex As Exception
130:        MessageUser.ShowRuntimeError(Me, sApp, "ck_SelectAll_CheckStateChanged", Err.Erl, Err.Number, Err.Description)
140:        Me.bForceClose = True
150:        Me.RestoreProjAuto()
160:        Me.Close()
170:    End Try
    End Sub

    ''' <summary>
    ''' Keeps the select-all box consistent with the items. When a user with all 5 rows ticked
    ''' unticks one, 4 no longer equals 5, so the box is cleared under IgnoreEvents; that way the
    ''' other four rows stay ticked. In the DCMA and ALL configurations, the first ticked row
    ''' containing "NOT APPLICABLE" is unticked. The loop then exits at once, because changing
    ''' Checked alters the CheckedItems collection being enumerated, and the untick raises this
    ''' handler again.
    ''' </summary>
    Private Sub lvwChecks_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwChecks.ItemChecked
10:     Dim lviCheck As ListViewItem = Nothing
20:     Try
30:         If Not Me.IgnoreEvents Then
40:             If Me.lvwChecks.CheckedItems.Count = Me.lvwChecks.Items.Count And Me.ck_SelectAll.Checked = False Then

                    ' This assignment is not wrapped in IgnoreEvents, so
                    ' ck_SelectAll_CheckStateChanged runs and ticks every non-"NOT APPLICABLE"
                    ' row. Because every row is already ticked at this point, the visible state
                    ' does not change.
                    Me.ck_SelectAll.Checked = True

                End If
50:             If Me.lvwChecks.CheckedItems.Count <> Me.lvwChecks.Items.Count And Me.ck_SelectAll.Checked = True Then

60:                 Me.IgnoreEvents = True
70:                 Me.ck_SelectAll.Checked = False

80:                 Me.IgnoreEvents = False
90:             End If
100:            If Me.Configuration = "DCMA" Or Me.Configuration = "ALL" Then
110:                For Each lviCheck In Me.lvwChecks.CheckedItems
120:                    If InStr(UCase(lviCheck.Text), "NOT APPLICABLE") > 0 Then

130:                        lviCheck.Checked = False
140:                        Exit For

                        End If
160:                Next
170:            End If
180:        End If
190:    Catch ex As Exception
200:        MessageUser.ShowRuntimeError(Me, sApp, "lvwChecks_ItemChecked", Err.Erl, Err.Number, Err.Description)
210:        Me.bForceClose = True
220:        Me.RestoreProjAuto()
230:        Me.Close()
240:    End Try
    End Sub

    ''' <summary>
    ''' Four gates run in order before any check runs: at least one ticked check, valid settings,
    ''' Project not in edit mode, and a status date on the active project. The first one that fails
    ''' shows its message and returns without running anything.
    ''' </summary>
    Private Sub btn_RunChecks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RunChecks.Click

        If Me.lvwChecks.CheckedItems.Count = 0 Then
            Me.StatusBar("You must select at least one check to perform.")
            Exit Sub
        End If

        If Not Me.CheckSettings Then
            MessageUser.ShowInfo(Me, "Please check your settings to ensure that they match your active project file. Process cannot continue without valid settings.", sApp)
            Exit Sub
        End If

        If AddinModule.CurrentInstance.InEditMode(AddinModule.CurrentInstance.HostApplication) Then
            MessageUser.ShowInfo(Me, "The addin is unable to perform any processes while Microsoft Project is in edit mode. Please ensure you are not currently editing any tasks, and try again.", sApp)
            Exit Sub
        End If

        If Not IsDate(Me.objProject.ActiveProject.StatusDate) Then
            MessageUser.ShowError(Me, "The checks cannot be run on a schedule without a Status Date. Please check the Status Date and try again.", sApp)
            Exit Sub
        End If

        Me.RunChecks()

    End Sub

End Class
