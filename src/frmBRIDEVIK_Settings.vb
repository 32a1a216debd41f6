''' <summary>
''' Dialog that edits the BRIDEVIK field mappings of the current profile tag. Each combo box is named
''' as its registry key and saves its display text, e.g. "Text1 (EVT)", which the Baseline EV import,
''' Import/Export Status and Export BCR forms read back and compare.
''' </summary>
Public Class frmBRIDEVIK_Settings

    Private Const sApp As String = "BRIDEVIK Utilities - Settings"
    ''' <summary>
    ''' Registry application name; the section is the profile tag, the keys are the combo box names.
    ''' </summary>
    Private Const IPMSETTINGS_SAVE As String = "SharedFlds_BRIDEVIKUtils"
    Private objProject As Object

    ''' <summary>
    ''' All mapping combo boxes, in the order of the form.
    ''' </summary>
    Private Function MappingBoxes() As ComboBox()
        Return New ComboBox() {cbWorkPackage, cbEVT, cbMileID, cbMileWgt, cbCAMPC, cbExemptions, cbCONTGRPING, cbBaseWBS,
                               cbBCR, cbControlAccount, cbRiskID}
    End Function

    Private Sub frmBRIDEVIK_Settings_Load(sender As Object, e As EventArgs) Handles Me.Load
10:     Try
20:         If objProject Is Nothing Then objProject = AddinModule.CurrentInstance.HostApplication
30:         Dim sTitle As String = objProject.ActiveWindow.Caption
40:         PopulateDropDowns()
50:         GetSettings()
60:     Catch ex As System.Runtime.InteropServices.COMException
70:         MessageUser.ShowError(Me, "You must have a valid schedule open to use the utilities.", sApp)
80:         Me.Close()
90:     Catch ex As Exception
100:        MessageUser.ShowRuntimeError(Me, sApp, "frmBRIDEVIK_Settings_Load", Err.Erl, Err.Number, Err.Description)
110:        Me.Close()
120:    End Try
    End Sub

    ''' <summary>
    ''' Text fields for the codes and names, Number fields for the weight and CAM %C; the milestone ID,
    ''' BCR number and risk ID may be either. The optional mappings list "Not Applicable" first.
    ''' </summary>
    Private Sub PopulateDropDowns()
        Dim i As Integer
        Dim cbField As ComboBox

10:     For Each cbField In New ComboBox() {cbCONTGRPING, cbBaseWBS, cbRiskID}
20:         cbField.Items.Add("Not Applicable")
30:     Next
40:     For i = 1 To 30
50:         For Each cbField In New ComboBox() {cbWorkPackage, cbEVT, cbMileID, cbExemptions, cbCONTGRPING, cbBaseWBS, cbBCR, cbControlAccount, cbRiskID}
60:             cbField.Items.Add(GetFieldDisplayText("Text" & i))
70:         Next
80:     Next i
90:     For i = 1 To 20
100:        For Each cbField In New ComboBox() {cbMileID, cbMileWgt, cbCAMPC, cbBCR, cbRiskID}
110:            cbField.Items.Add(GetFieldDisplayText("Number" & i))
120:        Next
130:    Next i
    End Sub

    ''' <summary>
    ''' A saved value that is no longer in the list, e.g. after its field was renamed, leaves the box
    ''' empty.
    ''' </summary>
    Private Sub GetSettings()
        Dim sProfile As String = AddinModule.CurrentInstance.GetProfileTag()

10:     For Each cbField As ComboBox In MappingBoxes()
20:         cbField.SelectedIndex = cbField.Items.IndexOf(GetSetting(IPMSETTINGS_SAVE, sProfile, cbField.Name, ""))
30:     Next
    End Sub

    ''' <summary>
    ''' "Field (custom name)", or the field alone when it has no custom name: the text the readers'
    ''' settings checks build and compare.
    ''' </summary>
    Private Function GetFieldDisplayText(ByVal sField As String) As String
10:     Dim sName As String = objProject.CustomFieldGetName(objProject.FieldNameToFieldConstant(sField))
20:     If sName <> "" Then Return sField & " (" & sName & ")"
30:     Return sField
    End Function

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
10:     Try
20:         Dim sProfile As String = AddinModule.CurrentInstance.GetProfileTag()
30:         For Each cbField As ComboBox In MappingBoxes()
40:             SaveSetting(IPMSETTINGS_SAVE, sProfile, cbField.Name, cbField.Text)
50:         Next
60:         Me.Close()
70:     Catch ex As Exception
80:         MessageUser.ShowRuntimeError(Me, sApp, "btnSave_Click", Err.Erl, Err.Number, Err.Description)
90:         Me.Close()
100:    End Try
    End Sub

    Private Sub frmBRIDEVIK_Settings_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.DialogResult = System.Windows.Forms.DialogResult.Abort
    End Sub

End Class
