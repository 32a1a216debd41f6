Option Explicit On
Option Infer Off
Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Partial Public Class frmIPMDAR_Settings
    Inherits System.Windows.Forms.Form

    Private Const ComboBoxesWoNA As String = "cbTaskSubtype|cbPlanningLevel|cbCriticalPath"

    Private Sub PopulateDropDowns()
        Dim lIndex As Integer
        Dim lField As Integer
        Dim rkFolderKey As Microsoft.Win32.RegistryKey
        Dim sProfName As String
        Dim tempCB As ComboBox
        Dim lFieldNumber As Integer
        Dim sTemp() As String
        Dim sTransfer() As String 'this is used as variable name elsewhere

16600:
        lIndex = 0
16610:
        lField = 0
16620:
        'Array to house each field type from which we'll get the friendly names (for the desired fields, anyway)
16630:
16640:
16650:
16660:
16670:
16680:
        Try
16690:
            ' sAvailableFieldTypes, dictAvailableFields and cbToPopulate must be set before this
            ' runs.
            For lIndex = 0 To UBound(sAvailableFieldTypes)
16700:
                lFieldNumber = 1
16710:
                ' Cleared so names from the previous type don't carry over.
                sTemp = Nothing
16720:
                ' Probes numbered fields of this type from 1 upward and stops at the first number
                ' that doesn't exist, so fields after a gap are never listed. For example, with
                ' Text1 to Text3 present and Text4 missing, three names are collected.
                Do While IPMDAR_Common.ProjectFieldExists(objProject, sAvailableFieldTypes(lIndex) & lFieldNumber)
16730:
                    ' The array grows by one slot each pass, so slot n-1 holds the display name of
                    ' field n.
                    ReDim Preserve sTemp(0 To lFieldNumber - 1)
16740:
                    sTemp(lFieldNumber - 1) = GetFieldDisplayText(sAvailableFieldTypes(lIndex) & lFieldNumber)
16750:
                    lFieldNumber = lFieldNumber + 1
16760:
                Loop
16770:
                ' A type whose field 1 doesn't exist gets no dictionary key.
                If Not sTemp Is Nothing Then
16780:
                    ' Add throws if this type is already a key, which sends control to the Catch
                    ' below.
                    dictAvailableFields.Add(sAvailableFieldTypes(lIndex), sTemp)
16790:
                End If
16800:
            Next lIndex

16810:
            'take cue from the tag field for the overall population control
            For lIndex = LBound(cbToPopulate) To UBound(cbToPopulate)
16820:
                tempCB = cbToPopulate(lIndex)
16830:
                ' A Tag of Nothing also compares equal to "" here, so untagged boxes are skipped.
                If tempCB.Tag = "" Then   'only want boxes that are explicit about containing text
                Else
16840:
                    ' InStr matches substrings, so any name contained in the pipe list counts as
                    ' excluded.
                    If InStr(ComboBoxesWoNA, tempCB.Name) = 0 Then  'make sure not on the exclude list (if so that implies the same order is going to be populated (i.e. -2, -1, 0, 1, etc))
16850:
                        If tempCB.Name = "cbContractor_IDType" Then
16860:
                            ' The contractor ID type uses "None" as its empty choice instead of
                            ' "(Not Applicable)".
                            tempCB.Items.Add("None")
16870:
                        Else
16880:
                            tempCB.Items.Add("(Not Applicable)")
16890:
                        End If
16900:
                    End If
16910:
                    sTransfer = GetPopTypesFromTag(CStr(tempCB.Tag))
16920:
                    If Not sTransfer Is Nothing Then
16930:
                        For lField = 0 To UBound(sTransfer)
16940:
                            If dictAvailableFields.ContainsKey(sTransfer(lField)) Then
16950:
                                tempCB.Items.AddRange(dictAvailableFields(sTransfer(lField)))
16960:
                            Else
16970:
                                ' Tag entries with no dictionary key, including types with no
                                ' fields found above, are added as literal item text.
                                tempCB.Items.Add(sTransfer(lField))
16980:
                            End If
16990:
                        Next lField
17000:
                    End If
                End If
            Next lIndex

            'loop through existing registry entries to populate combos
17010:
            ' This is the per-user branch used by VB's SaveSetting and GetSetting. OpenSubKey
            ' returns Nothing when the key doesn't exist.
            rkFolderKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\IPMDAR_Settings")
17020:
            If rkFolderKey Is Nothing Then
17030:
                Call CreateDefaultProfile(Me) 'to avoid compiling error due to ambiguity of form control type, passed the form which invoked the function
17040:
                ' If the key is still missing after this, the loop below fails and the Catch
                ' closes the form.
                rkFolderKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\IPMDAR_Settings")
17050:
            End If
17060:
            For Each sProfName In rkFolderKey.GetSubKeyNames
17070:
                ' Keeps names containing the tag anywhere, as long as text remains once every
                ' occurrence is removed. For example, "Profile: Alpha" is listed as "Alpha". The tag is
                ' matched in any case, as Mono's registry returns "profile: alpha".
                If InStr(1, sProfName, PROFTAG, CompareMethod.Text) > 0 And Len(Replace(sProfName, PROFTAG, "", Compare:=CompareMethod.Text)) > 0 Then
17080:
                    cbProfile.Items.Add(Replace(sProfName, PROFTAG, "", Compare:=CompareMethod.Text))
17090:
                End If
17100:
            Next sProfName
17110:
            rkFolderKey.Close()
17120:
        Catch ex As Exception
17130:
            ' Erl gives the nearest numeric label before the failing line, which is why each step
            ' carries one.
            MessageUser.ShowRuntimeError(Me, sApp, "PopulateDropdowns", Erl, Err.Number, Err.Description)
17140:
            ' Set before Close so it is already True when the closing events run.
            bForceClose = True
            'this form is least likely to be called programmatically, so "Me.Close()" should not be an issue
17150:
            Me.Close()
17160:
        End Try
    End Sub
End Class
