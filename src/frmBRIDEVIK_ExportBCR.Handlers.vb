' Exports the tasks of one BCR number from the open Microsoft Project schedule after checking
' them. On Run, field names saved for the current profile pick the BCR field, and a task filter on
' that field is created and applied. The selected tasks are kept in oFilterTasks for the checks,
' and the findings fill the issues grid, which widens the form. Any Error blocks the export, while
' Warnings alone let CreateCSV run, and clicking a UID link selects that task in the schedule.
' Helpers add their procedure name and Erl label to the exception's Data and rethrow, so
' btnRun_Click can report where a failure happened.
Imports System.Runtime.InteropServices
Imports MSP = Microsoft.Office.Interop.MSProject


Partial Public Class frmBRIDEVIK_ExportBCR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Caption passed to every message box this form shows.
    ''' </summary>
    Private Const sApp As String = "BRIDEVIK Utilities - Export BCR"
    ''' <summary>
    ''' Besides naming a date pattern, this text is searched for literally by EscapeChars and
    ''' replaced there.
    ''' </summary>
    Private Const EXPDATEFMT As String = "yyyy-MM-dd"
    ''' <summary>
    ''' Filled by btnRun_Click with the tasks selected after the BCR filter is applied; IsUniqueName
    ''' counts names within this set only, so it stays Nothing until Run has been clicked.
    ''' </summary>
    Private oFilterTasks As MSP.Tasks
    ''' <summary>
    ''' Registry application name of the BRIDEVIK Settings form; the section is the profile tag.
    ''' </summary>
    Private Const IPMSETTINGS_SAVE As String = "SharedFlds_BRIDEVIKUtils"
    ''' <summary>
    ''' Closed tasks are named "CLOSED - ...", as Inspect Schedule's BRIDEVIK checks also expect.
    ''' </summary>
    Private Const ENDED As String = "CLOSED -"
    ''' <summary>
    ''' Taken from frmInspectSched so both forms share one list of allowed values.
    ''' </summary>
    Private Const AllowedEVTS As String = frmInspectSched.AllowedEVTS
    ''' <summary>
    ''' These two strings are the only values AddIssue writes to LogicIssue.Type; btnRun_Click stops
    ''' the export as soon as any issue carries ISSUEERROR.
    ''' </summary>
    Private Const ISSUEERROR As String = "Error"
    Private Const ISSUEWARNING As String = "Warning"

    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents dgvIssues As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' dgvIssues_CellContentClick reacts only to clicks in a link column and then reads the cell of
    ''' this column by the name Col_UID.
    ''' </summary>
    Friend WithEvents Col_UID As System.Windows.Forms.DataGridViewLinkColumn

    ''' <summary>
    ''' Prepares text for export: embedded quotes are doubled, CRLF pairs become a space and the
    ''' literal date pattern text becomes "NA". For example, He said "go" comes back as He said
    ''' ""go"". A lone CR or LF is left alone, and Nothing is returned unchanged because InStr finds
    ''' nothing in it.
    ''' </summary>
    Private Function EscapeChars(sVal As String) As String
10:
        Try
20:
            EscapeChars = sVal

30:
            'Requote
            If InStr(EscapeChars, """") > 0 Then
40:
                ' Doubling keeps a quote inside a quoted field from ending the field early.
                EscapeChars = Replace(EscapeChars, """", """""")
50:
            End If

60:
            If InStr(EscapeChars, vbCrLf) > 0 Then
70:
                EscapeChars = Replace(EscapeChars, vbCrLf, " ")
80:
            End If

90:
            If InStr(EscapeChars, EXPDATEFMT) > 0 Then
100:
                EscapeChars = Replace(EscapeChars, EXPDATEFMT, "NA")
110:
            End If
120:

        Catch ex As Exception
130:
            ' Err.Erl gives the last numbered label reached, so the report can point at the
            ' failing step.
            ex.Data.Add("Procedure", "EscapeChars")
140:
            ex.Data.Add("ERL", Err.Erl.ToString)
150:
            Throw ex
        End Try
    End Function

    Private Sub frmBRIDEVIK_ExportBCR_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        ' The focus returns to the BCR box on activation only while the form is under 600 wide;
        ' btnRun_Click enlarges the client area to fit the issues grid.
        If Me.Width < 600 Then txtBCRNum.Focus()
    End Sub

    Private Sub frmBRIDEVIK_ExportBCR_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Clears the flag that Load sets.
        AddinModule.CurrentInstance.bExportBCROpen = False
        ' Marks the form as aborted however it is closed.
        DialogResult = System.Windows.Forms.DialogResult.Abort
    End Sub

    ''' <summary>
    ''' Returns False only when the name occurs at least twice among oFilterTasks. The counter
    ''' starts at -1 so the task being checked is not counted against itself: one match leaves
    ''' nCount at 0 (unique), and two matches give 1 (not unique).
    ''' </summary>
    Private Function IsUniqueName(sTaskName As String) As Boolean
10:
        Dim oTask As MSP.Task
20:
30:
        Try
40:
            IsUniqueName = True
50:
            Dim nCount As Long = -1

60:
            ' Project returns blank rows in a task collection as Nothing, so they are skipped.
            For Each oTask In oFilterTasks
70:
                If oTask IsNot Nothing Then
                    If oTask.Name = sTaskName Then
80:
                        nCount += 1
90:
                    End If
100:
                End If
            Next
110:
            If nCount > 0 Then
120:
                IsUniqueName = False
130:
            End If

140:

        Catch ex As Exception
150:
            ex.Data.Add("Procedure", "IsUniqueName")
160:
            ex.Data.Add("ERL", Err.Erl.ToString)
170:
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Accepts a value whose ToString text has at most 12 characters before the point and 4 after,
    ''' or at most 16 characters when it has no point. For example, 123.45 gives 3 and 2 and passes,
    ''' while 1.23456 gives 1 and 5 and fails. A minus sign counts toward the whole part.
    ''' </summary>
    Private Function IsValidDecimal(Value As Double) As Boolean
10:
        Try
20:
            Dim sVal As String = Value.ToString
30:
            Dim nWhole As Integer = 0
40:
            Dim nDec As Integer = 0
50:
            ' Values with no point return here; the later Split(...)(1) needs a second part and
            ' would be out of range without this branch.
            If InStr(sVal, ".") = 0 And Len(sVal) <= 16 Then
60:
                Return True
            End If
80:
            nWhole = (Len(sVal.Split("."c)(0)))
90:
            nDec = (Len(sVal.Split("."c)(1)))
100:
110:
            If nWhole <= 12 And nDec <= 4 Then
120:
                Return True
            End If
140:
            Return False

        Catch ex As System.Exception
170:
            IsValidDecimal = False
180:
            ex.Data.Add("Procedure", "IsValidDecimal")
190:
            ex.Data.Add("ERL", Err.Erl.ToString)
200:
            Throw ex
        End Try
    End Function

    Private Sub frmBRIDEVIK_ExportBCR_Load(sender As Object, e As System.EventArgs) Handles Me.Load
10:
20:
        Try
30:
            ' objProject is reused if another part of the add-in already set it; otherwise it is
            ' taken from the host application.
            If objProject Is Nothing Then
                objProject = AddinModule.CurrentInstance.HostApplication
            End If

40:
            ' This COM call raises a COMException when no usable schedule window exists. That
            ' sends control to the handler below before the open flag is set.
            Dim sPrjTitle As String = objProject.activewindow.caption

50:
            ' Set only after the check above succeeds, so a failed load never marks the form open.
            AddinModule.CurrentInstance.bExportBCROpen = True
60:
            txtBCRNum.Focus()

70:

        Catch comEx As COMException
80:
            MessageUser.ShowError(Me, "You must have a valid schedule open in order to use the utilities.", sApp)
90:
            Me.Close()
100:
        End Try
    End Sub

    ''' <summary>
    ''' Reads the ten field names of the profile tag's BRIDEVIK settings (the first word of each saved
    ''' value, so "Not Applicable" gives "Not"), selects the tasks whose BCR field equals the number
    ''' and validates them. Issues are listed in the widened form; any error stops the export, while
    ''' warnings alone do not.
    ''' </summary>
    Private Sub btnRun_Click(sender As Object, e As System.EventArgs) Handles btnRun.Click
10:     Dim colIssues() As LogicIssue
20:     Dim sProfile As String
30:     Dim sFile As String = ""

40:     Try
50:         sProfile = AddinModule.CurrentInstance.GetProfileTag()
60:         BCRFLD = Split(GetSetting(IPMSETTINGS_SAVE, sProfile, "cbBCR", ""), " ")(0)
70:         CAFLD = Split(GetSetting(IPMSETTINGS_SAVE, sProfile, "cbControlAccount", ""), " ")(0)
80:         WPFLD = Split(GetSetting(IPMSETTINGS_SAVE, sProfile, "cbWorkPackage", ""), " ")(0)
90:         EVTFLD = Split(GetSetting(IPMSETTINGS_SAVE, sProfile, "cbEVT", ""), " ")(0)
100:        CAMPCFLD = Split(GetSetting(IPMSETTINGS_SAVE, sProfile, "cbCAMPC", ""), " ")(0)
110:        BaseWBSFLD = Split(GetSetting(IPMSETTINGS_SAVE, sProfile, "cbBaseWBS", ""), " ")(0)
120:        MSIDFLD = Split(GetSetting(IPMSETTINGS_SAVE, sProfile, "cbMileID", ""), " ")(0)
130:        MSWtFLD = Split(GetSetting(IPMSETTINGS_SAVE, sProfile, "cbMileWgt", ""), " ")(0)
140:        EXMPFLD = Split(GetSetting(IPMSETTINGS_SAVE, sProfile, "cbExemptions", ""), " ")(0)
150:        RISKFLD = Split(GetSetting(IPMSETTINGS_SAVE, sProfile, "cbRiskID", ""), " ")(0)

160:        dgvIssues.Rows.Clear()
170:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, _
                              FieldName:=BCRFLD, Test:="equals", Value:=txtBCRNum.Text, ShowInMenu:=False, ShowSummaryTasks:=False)
180:        SafeFilter(FILTERNAME)
190:        objProject.SelectSheet()
200:        oFilterTasks = objProject.ActiveSelection.Tasks
210:        If oFilterTasks Is Nothing Then
220:            MessageUser.ShowError(Me, "No activities were found with BCR # [" & txtBCRNum.Text & "].", sApp)
230:            Exit Sub
240:        End If

250:        colIssues = FindLogicIssues()
260:        SetStat("")
270:        If colIssues IsNot Nothing Then
280:            For Each oIssue As LogicIssue In colIssues
290:                dgvIssues.Rows.Add(oIssue.UID, If(oIssue.UID = "", "", CStr(oIssue.ID)), oIssue.Type, oIssue.Cause)
300:            Next
310:            Me.ClientSize = New System.Drawing.Size(dgvIssues.Right + 12, dgvIssues.Bottom + StatusStrip.Height + 12)
320:            dgvIssues.Visible = True
330:            If colIssues.Any(Function(oIssue) oIssue.Type = ISSUEERROR) Then
340:                MessageUser.ShowError(Me, "Errors were found in this BCR and it was not exported. Please correct the issues listed and try again.", sApp)
350:                Exit Sub
360:            End If
370:        End If

380:        CreateCSV(sFile)
390:        MessageUser.ShowInfo(Me, "The BCR was exported to " & sFile, sApp)

400:    Catch ex As Exception
410:        If Not ex.Data.Contains("Procedure") Then
420:            ex.Data.Add("Procedure", "btnRun_Click")
430:            ex.Data.Add("ERL", Err.Erl.ToString)
440:        End If
450:        MessageUser.ShowRuntimeError(Me, sApp, ex.Data("Procedure").ToString, CLng(ex.Data("ERL").ToString), Err.Number, ex.Message)
460:    End Try
    End Sub

    Private Sub dgvIssues_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvIssues.CellContentClick
        Dim ColSelected As System.Windows.Forms.DataGridViewColumn = dgvIssues.Columns(e.ColumnIndex)
        If TypeOf (ColSelected) Is System.Windows.Forms.DataGridViewLinkColumn Then
            'If user clicks on the UID column then find the task by the unique ID and select it in the task sheet.
            If (objProject.ActiveWindow.TopPane.View.Screen = MSP.PjViewScreen.pjTaskSheet Or _
                objProject.ActiveWindow.TopPane.View.Screen = MSP.PjViewScreen.pjGantt) Then
                ' RowIndex -1 is the header row. Package-level issues have a blank UID, which
                ' SelectTaskUID reports as not existing because CLng("") fails.
                If e.RowIndex <> -1 Then SelectTaskUID(dgvIssues.Rows(e.RowIndex).Cells("Col_UID").Value)
            End If
        End If
    End Sub

    Private Sub SelectTaskUID(sUID As String)
10:
20:
        Dim oTask As MSP.Task
        Try
30:
            Try
40:
                ' This lookup only proves the UID exists: a non-numeric or unknown UID raises here
                ' and is reported as missing before any selection changes.
                oTask = objProject.ActiveProject.Tasks.UniqueID(CLng(sUID))
50:

            Catch ex As Exception
60:
                MessageUser.ShowError(Me, "The task UID [" & sUID & "] does not exist in the active project.", sApp)
70:
                Exit Sub
            End Try

90:
            ' Starting at the first row lets the forward Find cover the whole view.
            objProject.SelectBeginning()
100:
            objProject.Find(Field:="Unique ID", Test:="equals", Value:=sUID, [Next]:=True, MatchCase:=False)
110:
            ' If the task is filtered out or collapsed, Find cannot reach it, so the active cell's
            ' UID is compared with the one sought.
            If objProject.ActiveCell.Task.UniqueID <> sUID Then
                If MessageUser.GetYesNo(Me, "The task is currently hidden. Do you want the utility to remove filters and expand outline levels?", sApp) = DialogResult.Yes Then
120:
                    ' The prompt above describes this call as removing filters and expanding
                    ' outline levels; the search is then repeated from the top.
                    AddinModule.CurrentInstance.InitializeProject()
130:
                    objProject.SelectBeginning()
140:
                    objProject.Find(Field:="Unique ID", Test:="equals", Value:=sUID, [Next]:=True, MatchCase:=False)
150:
                End If
160:
            End If
170:

        Catch ex As Exception
180:
            ' Unlike the other helpers, this one reports its own error and closes the form instead
            ' of rethrowing.
            MessageUser.ShowRuntimeError(Me, sApp, _
                                        "SelectTaskUID", _
                                        Err.Erl, _
                                        Err.Number, _
                                        Err.Description)
190:
            Me.Close()
200:
        End Try
    End Sub

    ''' <summary>
    ''' Grows the array by one. oTask is Nothing for a finding about a whole package, which then has no
    ''' ID or UID; bWarning marks the softer findings, which do not stop the export.
    ''' </summary>
    Private Sub AddIssue(ByRef colIssues() As LogicIssue, oTask As Object, sCause As String, bWarning As Boolean)
10:     Dim iIssue As Integer = 0

20:     If colIssues IsNot Nothing Then iIssue = UBound(colIssues) + 1
30:     ReDim Preserve colIssues(iIssue)
40:     If oTask IsNot Nothing Then
50:         colIssues(iIssue).ID = oTask.ID
60:         colIssues(iIssue).UID = CStr(oTask.UniqueID)
70:     End If
80:     colIssues(iIssue).Cause = sCause
90:     colIssues(iIssue).Type = If(bWarning, ISSUEWARNING, ISSUEERROR)
    End Sub

    ''' <summary>
    ''' A task is a milestone of a weighted package when it carries a Milestone ID or a Milestone
    ''' Weight; blank and "0" mean none.
    ''' </summary>
    Private Function IsMilestone(lID As Long) As Boolean
10:     Dim sMileID As String = objProject.ActiveProject.Tasks(lID).GetField(objProject.FieldNameToFieldConstant(MSIDFLD))
20:     Dim sMileWgt As String = objProject.ActiveProject.Tasks(lID).GetField(objProject.FieldNameToFieldConstant(MSWtFLD))

30:     IsMilestone = (sMileID <> "" And sMileID <> "0") Or (sMileWgt <> "" And sMileWgt <> "0")
    End Function

    ''' <summary>
    ''' In a Gantt or task sheet view the top pane gets the focus and its selection first, so the task
    ''' filter applies to the task table.
    ''' </summary>
    Private Sub SafeFilter(sFilterName As String)
10:     Try
20:         If objProject.ActiveWindow.TopPane.View.Screen = MSP.PjViewScreen.pjGantt Or _
                objProject.ActiveWindow.TopPane.View.Screen = MSP.PjViewScreen.pjTaskSheet Then
30:             objProject.WindowActivate(TopPane:=True)
40:             objProject.SelectRow(Row:=0)
50:         End If
60:         objProject.FilterApply(Name:=sFilterName)

        Catch ex As Exception
70:         ex.Data.Add("Procedure", "SafeFilter")
80:         ex.Data.Add("ERL", Err.Erl.ToString)
90:         Throw ex
        End Try
    End Sub

    Private Sub SetStat(ByVal Status As String)
10:
        Try
20:
            ' Lets pending window messages run first, so queued work does not hold back the label
            ' change.
            System.Windows.Forms.Application.DoEvents()
30:
            tsslStatus.Text = Status
40:
            ' Repaints the strip at once instead of waiting for the next idle paint, so the text
            ' shows during long work.
            StatusStrip.Refresh()
50:

        Catch ex As Exception
60:
            ' On failure the label is left empty rather than showing a stale message.
            tsslStatus.Text = ""
70:
            ex.Data.Add("Procedure", "SetStat")
80:
            ex.Data.Add("ERL", Err.Erl.ToString)
90:
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' One finding row for the grid. ID and UID keep their defaults, 0 and Nothing, when AddIssue
    ''' gets no task; btnRun_Click treats that Nothing UID as "" and shows a blank ID as well.
    ''' </summary>
    Private Structure LogicIssue
        Public ID As Integer
        Public UID As String
        Public Cause As String
        ''' <summary>
        ''' Holds ISSUEERROR or ISSUEWARNING, which decides whether the export may go ahead.
        ''' </summary>
        Public Type As String
    End Structure

End Class
