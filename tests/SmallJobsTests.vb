''' <summary>
''' Tests the add-in's smaller ribbon jobs and settings windows, and holds helpers that
''' NavTasksTests also calls. Activate and Hide prepare the add-in's state and Project's view. Drive
''' and Rethrow let a test work inside a modal dialog: Drive queues the steps with BeginInvoke, so
''' they run in the dialog's own message loop after ShowDialog starts. It stores a failure in the
''' shared field and closes the form, so ShowDialog always returns. The caller must call Rethrow
''' after ShowDialog, or the failure is lost or shows up in a later test. InOthSettings combines
''' both for the Other Utility Settings form, with queued names answering its InputBox prompts.
''' </summary>
<TestFixture, NonParallelizable>
Public Class SmallJobsTests

    ''' <summary>
    ''' Private instance members are reached by reflection: a field, protected key handling and
    ''' private jobs.
    ''' </summary>
    Private Const Instance As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>Lets the gated jobs run, as after a successful activation check: the stand-in always refuses one.</summary>
    Friend Shared Sub Activate(host As TestHost)
        ' Sets the private bActivated flag directly, so ribbon clicks get past the activation
        ' gate.
        GetType(AddinModule).GetField("bActivated", Instance).SetValue(host.Addin, True)
    End Sub

    ''' <summary>Applies a filter that hides the task with this name.</summary>
    Friend Shared Sub Hide(host As TestHost, name As String)
        ' Creates a filter named "Hide" that keeps every task whose Name differs from name, then
        ' applies it, so only that task disappears.
        host.App.FilterEdit("Hide", True, Create:=True, FieldName:="Name", Test:="does not equal", Value:=name)
        host.App.FilterApply("Hide")
    End Sub

    ''' <summary>Presses Ctrl+Shift+F in the host window.</summary>
    Friend Shared Sub CtrlShiftF(host As TestHost)
        ' OnKeyDown is protected, so it is invoked by reflection with the shortcut's key
        ' combination.
        host.Window.GetType().GetMethod("OnKeyDown", Instance).Invoke(host.Window, {New KeyEventArgs(Keys.Control Or Keys.Shift Or Keys.F)})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Shared, so the queued step delegate can store its exception and Rethrow, called on the test
    ''' side, can read it. It holds one failure at a time.
    ''' </summary>
    Private Shared failure As Exception

    ''' <summary>Runs steps inside a modal form's own loop, so the windows they open are answered too, then closes it.
    ''' A failed step is thrown again by Rethrow.</summary>
    Friend Shared Function Drive(f As Form, steps As Action) As Boolean
        ' BeginInvoke waits for the form's message loop, so the steps run while the dialog is
        ' showing. Windows they open are nested in it and passed to the host's Answer. Returning
        ' True keeps the form open until the queued Close runs.
        f.BeginInvoke(New Action(Sub()
                                     Try
                                         steps()
                                     Catch ex As Exception
                                         failure = ex
                                     End Try
                                     ' The form is closed even after a failure, so ShowDialog
                                     ' returns and the test does not hang.
                                     f.Close()
                                 End Sub))
        Return True
    End Function

    Friend Shared Sub Rethrow()
        Dim ex = failure
        ' The field is cleared before throwing, so a failure is reported once and does not carry
        ' into the next test.
        failure = Nothing
        If ex IsNot Nothing Then Throw ex
    End Sub

    ''' <summary>Opens Other Utility Settings modally, as its click does, and runs steps inside it; InputBox gets the next reply.</summary>
    Friend Shared Sub InOthSettings(host As TestHost, replies As Queue(Of String), steps As Action(Of Form, Action(Of String)))
        host.Answer = Function(f)
                          If TypeOf f Is frmOthSettings Then
                              ' Item 0 of the strip named "MenuStrip" is taken as the File menu,
                              ' and the menu action given to the steps clicks its items by name.
                              Dim file = CType(TestHost.Ctl(Of MenuStrip)(f, "MenuStrip").Items(0), ToolStripMenuItem)
                              Return Drive(f, Sub() steps(f, Sub(item) file.DropDownItems(item).PerformClick()))
                          End If
                          ' An InputBox is a plain Form, not a subclass, so the exact type test
                          ' tells it apart from the add-in's forms. Single requires exactly one
                          ' text box.
                          Dim inputBox = f.GetType() Is GetType(Form)
                          If inputBox Then f.Controls.OfType(Of TextBox)().Single().Text = replies.Dequeue()
                          ' The prompt gets OK. Every other message box gets Yes, which saves on
                          ' the unsaved changes prompt.
                          Return TestHost.Close(f, If(inputBox, DialogResult.OK, DialogResult.Yes))
                      End Function
        Using frm As New frmOthSettings
            ' ShowDialog blocks until Drive closes the form, and Rethrow runs only after that.
            frm.ShowDialog()
        End Using
        Rethrow()
    End Sub

    Private Shared Function Profiles(f As Form) As String()
        ' Sorted, so the check does not depend on the order the registry lists its keys in.
        Return TestHost.Ctl(Of ComboBox)(f, "cbProfile").Items.Cast(Of String)().OrderBy(Function(x) x).ToArray()
    End Function

    ''' <summary>Fills the six field settings with distinct fields, the CAM % Complete field first.</summary>
    Friend Shared Sub Fill(f As Form, camPC As Integer)
        ' cbTag, cbMjrEvents and cbEVT get indices 4, 5 and 6 from their place in the second
        ' array. cbEmptyDate and cbExempt are not in it, so IndexOf gives -1 and both get index 3.
        For Each cb In {"cbTag", "cbMjrEvents", "cbEVT", "cbEmptyDate", "cbExempt"}
            TestHost.Ctl(Of ComboBox)(f, cb).SelectedIndex = 4 + Array.IndexOf({"cbTag", "cbMjrEvents", "cbEVT"}, cb)
        Next
        ' camPC is 1-based. Fill(f, 4) selects index 3, which reads back as "Number4".
        TestHost.Ctl(Of ComboBox)(f, "cbCAMPC").SelectedIndex = camPC - 1
    End Sub

    <Test>
    Public Sub FindUIDSelectsAHiddenTaskAfterClearingFiltersAndRefusesAnInvalidOne()
        Using host As New TestHost()
            ' The target task is hidden before the window opens, so selecting it has to go through
            ' the filter prompt.
            Hide(host, "Testing")
            host.Answer = Function(f)
                              If TypeOf f Is frmUID Then Return True
                              Return TestHost.Close(f, DialogResult.Yes)
                          End Function
            Activate(host)
            CtrlShiftF(host)
            Dim frm = Application.OpenForms.OfType(Of frmUID)().Single()
            ' 999 is refused with "Invalid UID" and the form stays open. 7 is then selected after
            ' Yes clears the filter, and the form closes itself.
            TestHost.Ctl(Of TextBox)(frm, "txtUID").Text = "999"
            TestHost.Ctl(Of Button)(frm, "btnRun").PerformClick()
            Application.DoEvents()
            TestHost.Ctl(Of TextBox)(frm, "txtUID").Text = "7"
            TestHost.Ctl(Of Button)(frm, "btnRun").PerformClick()
            Application.DoEvents()
            Assert.That(host.App.ActiveCell.Task.UniqueID, [Is].EqualTo(7))
            Assert.That(host.Seen, Has.Some.EndsWith("Invalid UID").And.Some.Contains("currently hidden"))
            Assert.That(frm.IsDisposed)
        End Using
    End Sub

    <Test>
    Public Sub ExportCalendarsWritesTheNonWorkingDaysNextToTheSchedule()
        Using host As New TestHost()
            ' RunExportCalendars is private and is invoked by reflection. It writes a CSV named
            ' after the schedule into the schedule's folder, with one quoted date and calendar
            ' name per line.
            GetType(AddinModule).GetMethod("RunExportCalendars", Instance).Invoke(host.Addin, Nothing)
            Dim lines = File.ReadAllLines(Path.Combine(host.Folder, "Plan-MSPCalendars.csv"))
            ' Standard: weekends and the 16 February holiday; Night Shift: Fridays too.
            Assert.That(lines, Has.Member("""2026-02-16"",""Standard""").And.Member("""2026-02-06"",""Night Shift"""))
            Assert.That(lines, Has.No.Member("""2026-02-06"",""Standard""").And.No.Member("""2026-02-17"",""Standard"""))
            ' Exactly one message, the completion notice.
            Assert.That(host.Seen, [Is].EqualTo({"Export Calendar for BRIDEVIK: Export Complete"}))
        End Using
    End Sub

    <Test>
    Public Sub InitializeProjectShowsAllTasksFromTheFirstRow()
        Using host As New TestHost()
            ' A filter, a sort and a selection further down disturb the view. InitializeProject
            ' must put the cursor back on ID 1 and show all eight tasks in ID order.
            Hide(host, "Design")
            host.App.Sort("Name")
            host.App.SelectRow(4, False)
            host.Addin.InitializeProject()
            Assert.That(host.App.ActiveCell.Task.ID, [Is].EqualTo(1))
            host.App.SelectSheet()
            Assert.That(host.App.ActiveSelection.Tasks.Cast(Of MSP.Task).Select(Function(t) t.ID), [Is].EqualTo(Enumerable.Range(1, 8)))
        End Using
    End Sub

    <Test>
    Public Sub SetAndReleaseMilestonesWriteTheConstraintsAndRestoreTheView()
        ' The third task starts with constraint type 4, to show that tasks without a milestone ID
        ' are left alone.
        Using host As New TestHost(edit:=Sub(doc) doc("Tasks")(2)("ConstraintType") = 4)
            ' The Cost table is applied first, so the check further down shows the jobs restore
            ' the user's own table.
            host.App.TableApply("Cost")
            ' This variable is also the loop variable of the For Each further down, so the Answer
            ' closure sees the current run, "Set" or "Release".
            Dim action As String = ""
            host.Answer = Function(f)
                              If Not TypeOf f Is frmMilestoneSetRelease Then Return TestHost.Close(f, DialogResult.OK)
                              Return Drive(f, Sub()
                                                  TestHost.Ctl(Of ComboBox)(f, "cbMSIDField").Text = "Text3 (Milestone ID)"
                                                  TestHost.Ctl(Of ComboBox)(f, "cbTargetField").Text = "Baseline Finish"
                                                  TestHost.Ctl(Of ComboBox)(f, "cbConstField").Text = "Must Finish On"
                                                  ' Tab 0 holds Set and tab 1 holds Release, and the
                                                  ' button name is built from the action.
                                                  TestHost.Ctl(Of TabControl)(f, "tabSetRelease").SelectedIndex = If(action = "Set", 0, 1)
                                                  ' Set reads the target and constraint only while its tab holds the focus.
                                                  Dim btn = TestHost.Ctl(Of Button)(f, "btn" & action & "Milestones")
                                                  btn.Focus()
                                                  btn.PerformClick()
                                              End Sub)
                          End Function
            Dim constraints = Function() host.App.ActiveProject.Tasks.Cast(Of MSP.Task)().Select(Function(t) CInt(t.ConstraintType)).ToArray()
            For Each action In {"Set", "Release"}
                Using frm As New frmMilestoneSetRelease
                    frm.ShowDialog()
                End Using
                Rethrow()
                ' Only the tasks with a milestone ID (UID 4 and 8) change; the user's table comes back.
                Assert.That(constraints(), [Is].EqualTo(If(action = "Set", {0, 0, 4, 3, 0, 0, 0, 3}, {0, 0, 4, 0, 0, 0, 0, 0})))
                Assert.That(host.App.ActiveProject.CurrentTable & "/" & host.App.ActiveProject.CurrentFilter, [Is].EqualTo("Cost/All Tasks"))
            Next
            ' The eighth task's constraint date is checked after both runs.
            Assert.That(host.Task(8).ConstraintDate, [Is].EqualTo(#3/20/2026 5:00 PM#))
            ' One completion message per run.
            Assert.That(host.Seen, Has.Exactly(2).EndsWith(": Process Complete"))
        End Using
    End Sub

    <Test>
    Public Sub OtherUtilitySettingsCreatesRenamesSelectsAndDeletesProfiles()
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\VB and VBA Program Settings\" & frmOthSettings.OTHSETTINGS_SAVE, False)
        Using host As New TestHost()
            ' Two names are queued: Alpha for the create and Beta for the rename. The empty queue
            ' at the end shows both prompts were used.
            Dim replies As New Queue(Of String)({"Alpha", "Beta"})
            Dim camPC = Function(f As Form) TestHost.Ctl(Of ComboBox)(f, "cbCAMPC").Text
            InOthSettings(host, replies, Sub(f, menu)
                                             ' Fill(f, 4) is saved to the default profile. Alpha
                                             ' is then created and saved with Fill(f, 6), so the
                                             ' two profiles differ in cbCAMPC.
                                             Fill(f, 4)
                                             menu("SaveToolStripMenuItem")
                                             menu("CreateNewProfileToolStripMenuItem")
                                             Fill(f, 6)
                                             menu("SaveToolStripMenuItem")
                                         End Sub)
            Using inspect As New frmInspectSched
                ' ProfExists is private to the inspection form and is called by reflection, to
                ' check that another job sees the saved profile.
                Dim found = GetType(frmInspectSched).GetMethod("ProfExists", Instance).Invoke(inspect, {"Alpha"})
                Assert.That(found, [Is].True, "Inspect Schedule finds the profile")
            End Using
            InOthSettings(host, replies, Sub(f, menu)
                                             ' Listed again, in the lower case Mono's registry gives, with the last used one loaded.
                                             Assert.That(Profiles(f), [Is].EqualTo({"alpha", "default profile"}))
                                             Assert.That(camPC(f), [Is].EqualTo("Number6"))
                                             Dim cbProfile = TestHost.Ctl(Of ComboBox)(f, "cbProfile")
                                             cbProfile.SelectedIndex = cbProfile.FindStringExact("Default Profile")
                                             Assert.That(camPC(f), [Is].EqualTo("Number4"))
                                             ' An edit left unsaved is saved, on the prompt, under the profile being left.
                                             TestHost.Ctl(Of ComboBox)(f, "cbCAMPC").SelectedIndex = 2
                                             cbProfile.SelectedIndex = cbProfile.FindStringExact("Alpha")
                                             Assert.That(camPC(f), [Is].EqualTo("Number6"))
                                             ' Index 2 reads as "Number3", and it was saved under
                                             ' the default profile when the switch answered Yes.
                                             Assert.That(GetSetting(frmOthSettings.OTHSETTINGS_SAVE, "Profile: Default Profile", "cbCAMPC"), [Is].EqualTo("Number3"))
                                             menu("RenameToolStripMenuItem")
                                             Assert.That(Profiles(f), [Is].EqualTo({"Beta", "default profile"}))
                                             Assert.That(GetSetting(frmOthSettings.OTHSETTINGS_SAVE, "Profile: Beta", "cbCAMPC"), [Is].EqualTo("Number6"))
                                             ' Deleting Beta leaves the default profile as the
                                             ' only one listed in the next session.
                                             menu("DeleteToolStripMenuItem")
                                         End Sub)
            InOthSettings(host, replies, Sub(f, menu)
                                             Assert.That(Profiles(f), [Is].EqualTo({"default profile"}))
                                             ' Closing with a repeated field, and Yes to saving, keeps the form and the edits.
                                             Dim cbTag = TestHost.Ctl(Of ComboBox)(f, "cbTag")
                                             ' Giving cbTag the same field as cbEVT makes the
                                             ' close refuse, and the form stays visible. Index 9
                                             ' then makes the fields distinct, so Drive's Close
                                             ' saves on Yes and stores "Text10".
                                             cbTag.SelectedIndex = TestHost.Ctl(Of ComboBox)(f, "cbEVT").SelectedIndex
                                             f.Close()
                                             Assert.That(f.Visible, [Is].True)
                                             cbTag.SelectedIndex = 9
                                         End Sub)
            Assert.That(GetSetting(frmOthSettings.OTHSETTINGS_SAVE, "Profile: Default Profile", "cbTag"), [Is].EqualTo("Text10"))
            Assert.That(replies, [Is].Empty)
        End Using
    End Sub

    <Test>
    Public Sub AboutAndCheckForUpdateShowTheVersionAndSaveTheReminderChoice()
        Using host As New TestHost()
            Dim shown As New List(Of String)
            ' The version label and update text are recorded. The reminder box is unticked before
            ' OK, so the choice is saved as "NeverShow".
            host.Answer = Function(f)
                              If TypeOf f Is frmAbout Then shown.Add(TestHost.Ctl(Of Label)(f, "lblVersion").Text)
                              If TypeOf f Is frmUpdate Then
                                  shown.Add(TestHost.Ctl(Of TextBox)(f, "txtUpdate").Text)
                                  TestHost.Ctl(Of CheckBox)(f, "chkForUpdates").Checked = False
                              End If
                              Return TestHost.Close(f, DialogResult.OK)
                          End Function
            host.Click("About")
            host.Click("Check for Update")
            Assert.That(shown, [Is].EqualTo({"1.0.0", "Your version (1.0.0) is currently up to date."}))
            Assert.That(GetSetting("SharedFlds_BRIDEVIKUtils", "AllProfiles", "ShowUpdateReminder"), [Is].EqualTo("NeverShow"))
        End Using
    End Sub

    <Test>
    Public Sub WindowActivateEnablesTheJobsOnlyForAScheduleWithTasks()
        For Each empty In {False, True}
            ' An empty Tasks array gives a schedule without tasks. The job buttons must then be
            ' disabled, while settings and About stay enabled.
            Using host As New TestHost(edit:=Sub(doc) If empty Then doc("Tasks") = New Newtonsoft.Json.Linq.JArray())
                host.App.OnWindowActivate()
                ' Each ribbon button's Tag holds the add-in's control, whose Enabled flag is read.
                Dim enabled = Function(caption As String) CType(host.Window.RibbonButton(caption).Tag, AddinExpress.MSO.ADXControlComponent).Enabled
                Assert.That(enabled("Export Calendars") AndAlso enabled("Navigate Tasks"), [Is].EqualTo(Not empty))
                Assert.That(enabled("Other Utility Settings") AndAlso enabled("About"), [Is].True)
            End Using
        Next
    End Sub

    <Test>
    Public Sub ApplicationBeforeCloseClosesTheOpenForms()
        Using host As New TestHost()
            Dim uid As New frmUID, nav As New frmNavTasks
            uid.Show()
            nav.Show()
            ' Closing the host window must close both open forms and clear their open flags.
            host.Window.Close()
            Application.DoEvents()
            Assert.That(uid.IsDisposed AndAlso nav.IsDisposed)
            Assert.That(host.Addin.bUIDOpen OrElse host.Addin.bNavTaskOpen, [Is].False)
        End Using
    End Sub

    <Test>
    Public Sub GetProfileTagMovesTheKeywordTagIntoTheProfileProperty()
        Using host As New TestHost(edit:=Sub(doc) doc("DocumentProperties")("Keywords") = "BRIDEVIK:Alpha")
            Assert.That(host.Addin.GetProfileTag(), [Is].EqualTo("Alpha"))
            Dim project = host.App.ActiveProject
            ' Once the tag is moved, Keywords is empty and the custom property holds it. The
            ' second call reads it from the property.
            Assert.That(project.BuiltinDocumentProperties("Keywords").Value, [Is].Empty)
            Assert.That(project.CustomDocumentProperties("BRIDEVIK_Profile").Value, [Is].EqualTo("Alpha"))
            Assert.That(host.Addin.GetProfileTag(), [Is].EqualTo("Alpha"))
        End Using
    End Sub
End Class
