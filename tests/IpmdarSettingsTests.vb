' IPMDAR settings (frmIPMDAR_Settings): profiles of field mappings and contract data, kept in the registry under
' "IPMDAR_Settings\Profile: <name>" and read back by clsIPMDAR_Settings for the IPMDAR export. The form is opened
' directly here, as frmIPMDAR's Settings button opens it.
<TestFixture, NonParallelizable>
Public Class IpmdarSettingsTests
    Private Const APP As String = "IPMDAR_Settings"
    Private host As TestHost
    ''' <summary>Names typed into the profile name prompts (InputBox), in order.</summary>
    Private ReadOnly names As New Queue(Of String)
    ''' <summary>How message boxes are answered.</summary>
    Private reply As DialogResult

    <SetUp>
    Public Sub Start()
        ' DeleteSubKeyTree with False does not throw when the key is absent, so each test starts
        ' with no profiles and no last used profile, whatever an earlier run left.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\VB and VBA Program Settings\" & APP, False)
        names.Clear()
        ' Yes is the default answer, so a prompt to save unsaved changes saves them unless a test
        ' switches reply to No first.
        reply = DialogResult.Yes
        host = New TestHost()
        ' Each window the form opens is passed here: the settings form is left open, an InputBox
        ' gets the next queued name, and any other window is answered with reply.
        host.Answer = Function(f)
                          If TypeOf f Is frmIPMDAR_Settings Then Return True
                          ' Of the windows these tests open, only the profile name prompt holds a
                          ' TextBox. Dequeue throws if a test triggers more prompts than it queued
                          ' names, so every create or rename must be preceded by an Enqueue.
                          Dim prompt = f.Controls.OfType(Of TextBox)().FirstOrDefault()
                          ' With no text box the window is a message box, and it returns whatever
                          ' reply currently holds.
                          If prompt Is Nothing Then Return TestHost.Close(f, reply)
                          prompt.Text = names.Dequeue()
                          Return TestHost.Close(f, DialogResult.OK)
                      End Function
    End Sub

    ''' <summary>A form a failed test left open is closed while the host still answers its save prompt.</summary>
    <TearDown>
    Public Sub Finish()
        ' No declines the save prompt, so closing does not write a half edited profile into the
        ' registry.
        reply = DialogResult.No
        ' ToList copies the open forms first, because closing a form removes it from
        ' Application.OpenForms while the loop runs.
        For Each f In Application.OpenForms.OfType(Of frmIPMDAR_Settings)().ToList()
            f.Close()
        Next
        host.Dispose()
    End Sub

    ''' <summary>
    ''' The form is shown modeless and DoEvents runs once, so its Load work, such as filling
    ''' cbProfile and loading the last used profile, is done before the test reads any control.
    ''' </summary>
    Private Shared Function Open() As frmIPMDAR_Settings
        Dim f As New frmIPMDAR_Settings()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Clicks an item of the form's File menu.</summary>
    Private Shared Sub Menu(f As Form, item As String)
        ' Items(0) is taken as the File menu, and DropDownItems is looked up by item name, such as
        ' "SaveToolStripMenuItem". PerformClick runs the handler, prompts included, before
        ' returning.
        CType(f.MainMenuStrip.Items(0), ToolStripMenuItem).DropDownItems(item).PerformClick()
        Application.DoEvents()
    End Sub

    Private Shared Function Exists(profile As String) As Boolean
        ' The path is the key SaveSetting uses for section "Profile: <name>". OpenSubKey gives
        ' Nothing when it is missing, so the result tells whether a rename or delete really
        ' removed the key.
        Using k = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\" & APP & "\Profile: " & profile)
            Return k IsNot Nothing
        End Using
    End Function

    Private Shared Sub Choose(f As frmIPMDAR_Settings, profile As String)
        ' FindStringExact ignores case and gives -1 for an unknown name, which clears the
        ' selection. Setting SelectedIndex runs the combo's change handler, which loads the chosen
        ' profile and may ask about unsaved edits first.
        TestHost.Ctl(Of ComboBox)(f, "cbProfile").SelectedIndex = TestHost.Ctl(Of ComboBox)(f, "cbProfile").FindStringExact(profile)
        Application.DoEvents()
    End Sub

    Private Shared Function Saved(profile As String, control As String) As String
        ' "(none)" marks a value that was never written. A stored empty string comes back as "",
        ' as the default profile's cbEVT does further down.
        Return GetSetting(APP, "Profile: " & profile, control, "(none)")
    End Function

    <Test>
    Public Sub ProfileIsCreatedMappedSavedSwitchedRenamedAndDeleted()
        Dim f = Open()
        ' IgnoreCase, because a profile name read back from the registry may not keep its case.
        Assert.That(TestHost.Ctl(Of ComboBox)(f, "cbProfile").Text, [Is].EqualTo("Default Profile").IgnoreCase)
        ' The default profile is read through clsIPMDAR_Settings before any edit, to show that
        ' EVMS acceptance starts off.
        Dim byDefault As New clsIPMDAR_Settings()
        byDefault.GetSettingsFromSave("Default Profile", New frmIPMDAR_Settings())
        Assert.That(byDefault.bEVMS_Accepted, [Is].False)

        ' The name is queued before the click, because the InputBox opens inside PerformClick and
        ' the Answer callback dequeues it there.
        names.Enqueue("Alpha")
        Menu(f, "CreateNewProfileToolStripMenuItem")
        Assert.That(TestHost.Ctl(Of ComboBox)(f, "cbProfile").Text, [Is].EqualTo("Alpha"))
        TestHost.Ctl(Of ComboBox)(f, "cbEVT").SelectedItem = "Text1 (EVT)"
        Assert.That(TestHost.Ctl(Of CheckBox)(f, "chkEVT_Desc").Enabled, [Is].True, "Text1 has a value list")
        TestHost.Ctl(Of CheckBox)(f, "chkEVT_Desc").Checked = True
        TestHost.Ctl(Of ComboBox)(f, "cbWBS").SelectedItem = "Text8 (Base WBS)"
        Assert.That(TestHost.Ctl(Of CheckBox)(f, "chkWBS_Desc").Enabled, [Is].False, "Text8 has no value list")
        TestHost.Ctl(Of ComboBox)(f, "cbTaskField1_Field").SelectedItem = "Text2 (Work Package)"
        TestHost.Ctl(Of TextBox)(f, "txtTaskField1_Name").Text = "Package"
        ' Ticking EVMS enables the date picker, and choosing an ID type enables the code box. Both
        ' are asserted before values are typed in.
        TestHost.Ctl(Of CheckBox)(f, "chkEVMS").Checked = True
        Assert.That(TestHost.Ctl(Of DateTimePicker)(f, "datetimeEVMS").Enabled, [Is].True)
        TestHost.Ctl(Of DateTimePicker)(f, "datetimeEVMS").Value = New Date(2024, 5, 17)
        TestHost.Ctl(Of ComboBox)(f, "cbContractor_IDType").SelectedItem = "CAGE"
        Assert.That(TestHost.Ctl(Of TextBox)(f, "txtContractor_IDCode").Enabled, [Is].True)
        TestHost.Ctl(Of TextBox)(f, "txtContractor_IDCode").Text = "1ABC2"
        Menu(f, "SaveToolStripMenuItem")

        ' The saved value is only the field name: "Text1 (EVT)" is stored as "Text1", without the
        ' bracketed label.
        Assert.That(Saved("Alpha", "cbEVT"), [Is].EqualTo("Text1"))
        Assert.That(Saved("Alpha", "chkEVT_Desc"), [Is].EqualTo("True"))
        ' LastUsedProf records the profile just saved, and it is the one a newly opened form
        ' loads.
        Assert.That(GetSetting(APP, "LastUsedProf", "LastUsedProf"), [Is].EqualTo("Alpha"))
        Dim s As New clsIPMDAR_Settings()
        s.GetSettingsFromSave("Alpha", New frmIPMDAR_Settings())
        Assert.That(s.sField_EVT, [Is].EqualTo("Text1"))
        ' lField_EVT is the numeric constant the host application gives for the same field name,
        ' so the name and the number agree.
        Assert.That(s.lField_EVT, [Is].EqualTo(host.App.FieldNameToFieldConstant("Text1")))
        ' With chkEVT_Desc ticked, the lookup table for Text1 maps a code to its description,
        ' "LOE" to "Level of Effort". Without the tick, in the next test, "LOE" maps to itself.
        Assert.That(s.dictLookupFieldTables("Text1")("LOE"), [Is].EqualTo("Level of Effort"))
        Assert.That(s.sField_WBS, [Is].EqualTo("Text8"))
        ' Text8 has no value list, so it gets no lookup table even though it is mapped.
        Assert.That(s.dictLookupFieldTables.ContainsKey("Text8"), [Is].False)
        Assert.That({s.sTaskField1_Field, s.sTaskField1_Name}, [Is].EqualTo({"Text2", "Package"}))
        Assert.That(s.bEVMS_Accepted, [Is].True)
        ' sEVMS_Date is held as a string, so CDate parses it before it is compared.
        Assert.That(CDate(s.sEVMS_Date), [Is].EqualTo(New Date(2024, 5, 17)))
        Assert.That({s.sContractor_IDCodeType, s.sContractor_IDCode}, [Is].EqualTo({"CAGE", "1ABC2"}))

        ' Switching reloads every control. The default profile brings back the placeholders "(Not
        ' Applicable)" and "Task Field Name", and switching back to Alpha restores its values.
        Choose(f, "Default Profile")
        Assert.That(TestHost.Ctl(Of ComboBox)(f, "cbEVT").Text, [Is].EqualTo("(Not Applicable)"))
        Assert.That(TestHost.Ctl(Of CheckBox)(f, "chkEVMS").Checked, [Is].False)
        Assert.That(TestHost.Ctl(Of TextBox)(f, "txtTaskField1_Name").Text, [Is].EqualTo("Task Field Name"))
        Choose(f, "Alpha")
        Assert.That(TestHost.Ctl(Of ComboBox)(f, "cbEVT").Text, [Is].EqualTo("Text1 (EVT)"))
        Assert.That(TestHost.Ctl(Of CheckBox)(f, "chkEVT_Desc").Enabled And TestHost.Ctl(Of CheckBox)(f, "chkEVT_Desc").Checked, [Is].True)
        Assert.That(TestHost.Ctl(Of TextBox)(f, "txtTaskField1_Name").Text, [Is].EqualTo("Package"))

        ' Rename writes the values under the new key and removes the old key. Both are checked
        ' through the registry.
        names.Enqueue("Beta")
        Menu(f, "RenameToolStripMenuItem")
        Assert.That(TestHost.Ctl(Of ComboBox)(f, "cbProfile").Text, [Is].EqualTo("Beta"))
        Assert.That(Saved("Beta", "cbEVT"), [Is].EqualTo("Text1"))
        Assert.That(Exists("Alpha"), [Is].False)

        ' Delete removes Beta's key and leaves the default profile as the only entry, selected.
        Menu(f, "DeleteToolStripMenuItem")
        Assert.That(Exists("Beta"), [Is].False)
        Assert.That(TestHost.Ctl(Of ComboBox)(f, "cbProfile").Items.Count, [Is].EqualTo(1))
        Assert.That(TestHost.Ctl(Of ComboBox)(f, "cbProfile").Text, [Is].EqualTo("Default Profile").IgnoreCase)
        f.Close()
        ' The joined texts appear in the failure message, so a changed prompt count shows which
        ' messages were raised.
        Assert.That(host.Seen.Count, [Is].EqualTo(4), String.Join(vbLf, host.Seen))
    End Sub

    <Test>
    Public Sub ProfileWithoutTheEvmsChoiceAndWithALookupFieldMappedTwiceLoads()
        ' The profile is written directly with only two values. It has no EVMS choice and maps
        ' Text1 both to EVT and to task field 2.
        SaveSetting(APP, "Profile: Gamma", "cbEVT", "Text1")
        SaveSetting(APP, "Profile: Gamma", "cbTaskField2_Field", "Text1")
        Dim s As New clsIPMDAR_Settings()
        ' Loading must succeed. The EVMS flag falls back to False, and Text1 still has one lookup
        ' table, keyed "Text1".
        s.GetSettingsFromSave("Gamma", New frmIPMDAR_Settings())
        Assert.That({s.sField_EVT, s.sTaskField2_Field, s.bEVMS_Accepted.ToString}, [Is].EqualTo({"Text1", "Text1", "False"}))
        ' With no description choice saved, a code maps to itself.
        Assert.That(s.dictLookupFieldTables("Text1")("LOE"), [Is].EqualTo("LOE"))
    End Sub

    <Test>
    Public Sub UnsavedEditsAreOfferedForSavingAndTheLastProfileOpensAgain()
        Dim f = Open()
        names.Enqueue("Alpha")
        Menu(f, "CreateNewProfileToolStripMenuItem")
        TestHost.Ctl(Of ComboBox)(f, "cbEVT").SelectedItem = "Text1 (EVT)"
        TestHost.Ctl(Of TextBox)(f, "txtTaskField1_Name").Text = "Package"
        ' Closing with unsaved edits prompts, and reply Yes saves them under Alpha.
        f.Close()
        Assert.That(Saved("Alpha", "cbEVT"), [Is].EqualTo("Text1"))

        f = Open()
        ' The new form opens on the last used profile and applies its mapping, which includes
        ' enabling chkEVT_Desc.
        Assert.That(TestHost.Ctl(Of ComboBox)(f, "cbProfile").Text, [Is].EqualTo("Alpha").IgnoreCase)
        Assert.That(TestHost.Ctl(Of ComboBox)(f, "cbEVT").Text, [Is].EqualTo("Text1 (EVT)"))
        Assert.That(TestHost.Ctl(Of CheckBox)(f, "chkEVT_Desc").Enabled, [Is].True)
        TestHost.Ctl(Of ComboBox)(f, "cbOBS").SelectedItem = "Text6 (Control Account)"
        ' With No, leaving Alpha drops the cbOBS edit, so the registry keeps "(Not Applicable)".
        reply = DialogResult.No
        Choose(f, "Default Profile")
        Assert.That(Saved("Alpha", "cbOBS"), [Is].EqualTo("(Not Applicable)"))
        Choose(f, "Alpha")
        TestHost.Ctl(Of ComboBox)(f, "cbOBS").SelectedItem = "Text6 (Control Account)"
        ' With Yes, the same switch saves the edit under the profile being left.
        reply = DialogResult.Yes
        Choose(f, "Default Profile")
        Assert.That(Saved("Alpha", "cbOBS"), [Is].EqualTo("Text6"))
        Choose(f, "Alpha")
        names.Enqueue("Beta")
        ' A new profile starts from placeholder values and does not copy the current one.
        Menu(f, "CreateNewProfileToolStripMenuItem")
        Assert.That(TestHost.Ctl(Of TextBox)(f, "txtTaskField1_Name").Text, [Is].EqualTo("Task Field Name"), "a new profile starts empty")
        f.Close()
        ' Three prompts are expected: the first close with edits, and the two switches away from
        ' an edited Alpha.
        Assert.That(host.Seen.Where(Function(t) t.Contains("unsaved changes")).Count(), [Is].EqualTo(3))
    End Sub

    <Test>
    Public Sub DuplicateNamesOrFieldsAndChangesToTheDefaultProfileAreRefused()
        Dim f = Open()
        names.Enqueue("Alpha")
        Menu(f, "CreateNewProfileToolStripMenuItem")
        Menu(f, "SaveToolStripMenuItem")
        ' "ALPHA" differs from "Alpha" only in case and is refused, so the list still holds the
        ' default profile and Alpha.
        names.Enqueue("ALPHA")
        Menu(f, "CreateNewProfileToolStripMenuItem")
        Assert.That(TestHost.Ctl(Of ComboBox)(f, "cbProfile").Items.Count, [Is].EqualTo(2))

        Choose(f, "Default Profile")
        ' Rename and delete are both refused while the default profile is selected, and its key
        ' stays in place.
        Menu(f, "RenameToolStripMenuItem")
        Menu(f, "DeleteToolStripMenuItem")
        Assert.That(Exists("Default Profile"), [Is].True)

        TestHost.Ctl(Of ComboBox)(f, "cbEVT").SelectedItem = "Text1 (EVT)"
        ' Mapping EVT and OBS to the same field makes the save button refuse. The form stays open
        ' and the default profile's cbEVT keeps its stored empty value.
        TestHost.Ctl(Of ComboBox)(f, "cbOBS").SelectedItem = "Text1 (EVT)"
        TestHost.Ctl(Of Button)(f, "btnSaveSettings").PerformClick()
        Assert.That(f.Visible, [Is].True)
        Assert.That(Saved("Default Profile", "cbEVT"), [Is].EqualTo(""))
        ' No lets the close discard the refused edits instead of trying to save them again.
        reply = DialogResult.No
        f.Close()
        Assert.That(host.Seen, Has.Some.EndsWith("Cannot have duplicate profile names"))
        Assert.That(host.Seen, Has.Some.EndsWith("Cannot rename the default profile"))
        Assert.That(host.Seen, Has.Some.EndsWith("Cannot delete the default profile."))
        Assert.That(host.Seen, Has.Some.Contains("The same Project field was listed for more than one setting"))
    End Sub

End Class
