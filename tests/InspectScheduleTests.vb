' Inspect Schedule (frmInspectSched): the checklists, their Count/%/Goal/Exempt cells, the tags the checks put in
' the tag field (Text9 here) and the filter a click on a result row applies. Plan.json's tasks by Unique ID:
' 1 Design (summary), 2 Requirements (done), 3 Drawings (started), 4 Design Complete, 5 Build (summary),
' 6 Fabrication (Night Shift), 7 Testing, 8 Delivery; the status date is Friday 2026-03-06 17:00.
<TestFixture, NonParallelizable>
Public Class InspectScheduleTests

    ''' <summary>An Other Utilities profile (tag field Text9, EVT Text1, exemptions Text4), made the last used one.</summary>
    Private Shared Sub SaveProfile(name As String)
        Dim fields = {"cbTag", "Text9", "cbCAMPC", "Number2 (CAM Percent Complete)", "cbMjrEvents", "Text3 (Milestone ID)",
                      "cbEVT", "Text1 (EVT)", "cbEmptyDate", "Date1", "cbExempt", "Text4 (Exemptions)"}
        For i = 0 To fields.Length - 1 Step 2
            SaveSetting("SharedFlds_OthUtils", "Profile: " & name, fields(i), fields(i + 1))
        Next
        SaveSetting("SharedFlds_OthUtils", "LastUsedProf", "LastUsedProf", name)
    End Sub

    ''' <summary>Opens the form as the ribbon handler does once activation has passed; message boxes are answered OK.</summary>
    Friend Shared Function Open(host As TestHost, config As String) As frmInspectSched
        SaveProfile("Default Profile")
        host.Answer = Function(w) TypeOf w Is frmInspectSched OrElse TestHost.Close(w, DialogResult.OK)
        Dim f As New frmInspectSched
        f.Configuration = config
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Rows(f As Form) As ListView
        Return TestHost.Ctl(Of ListView)(f, "lvwChecks")
    End Function

    Friend Shared Function Row(f As Form, text As String) As ListViewItem
        Return Rows(f).Items.Cast(Of ListViewItem)().Single(Function(i) i.Text.StartsWith(text))
    End Function

    ''' <summary>Checks the rows whose text starts with one of these and clicks "Run Selected".</summary>
    Friend Shared Sub Run(f As Form, ParamArray texts As String())
        For Each t In texts
            Row(f, t).Checked = True
        Next
        TestHost.Ctl(Of Button)(f, "btn_RunChecks").PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Count, %, Goal and Exempt of a row.</summary>
    Friend Shared Function Cells(f As Form, text As String) As String()
        Return Row(f, text).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Skip(1).Select(Function(s) s.Text).ToArray()
    End Function

    ''' <summary>The Unique IDs of the tasks whose tag field holds the key.</summary>
    Friend Shared Function Tagged(host As TestHost, key As String) As Integer()
        Dim id = host.App.FieldNameToFieldConstant("Text9")
        Return host.App.ActiveProject.Tasks.Cast(Of MSP.Task)().Where(Function(t) t.GetField(id).Contains("," & key & ",")).Select(Function(t) t.UniqueID).ToArray()
    End Function

    <Test>
    Public Sub BridevikChecklistCountsTagsAndFiltersOnRowClick()
        ' Testing (7) loses its predecessor; Build (5) follows Design (1), so two summaries carry logic;
        ' Fabrication (6) starts in sequence, one elapsed day after Design Complete (4).
        Using host As New TestHost(edit:=Sub(doc)
                                             TestHost.SetTask(doc, 7, "Predecessors", Nothing)
                                             TestHost.SetTask(doc, 5, "Predecessors", "1")
                                             TestHost.SetTask(doc, 6, "Predecessors", "4FS+1ed")
                                         End Sub)
            For Each caption In {"Inspect Schedule", "BRIDEVIK", "DCMA 14-Point", "DECM", "ALL"}
                host.Click(caption)
            Next
            Assert.That(Application.OpenForms.OfType(Of frmInspectSched)(), [Is].Empty, "activation is refused")
            SaveSetting("SharedFlds_OthUtils", "Profile: Alpha", "cbTag", "Text9")
            Dim f = Open(host, "BRIDEVIK")
            Dim profiles = TestHost.Ctl(Of ComboBox)(f, "cbProfile")
            Assert.That(profiles.Items.Cast(Of String)().Select(Function(p) p.ToLowerInvariant()), [Is].EquivalentTo({"alpha", "default profile"}))
            Assert.That(profiles.Text, [Is].EqualTo("Default Profile").IgnoreCase)
            Assert.That(Rows(f).Items.Count, [Is].EqualTo(29))
            Run(f, "Missing Predecessors", "Summary Tasks with Logic", "Tasks Not on the Project Calendar", "Out of Sequence Tasks")
            Assert.That(host.Seen, Has.Member("Other Utilities - Inspect Schedule: Process complete!"))
            Assert.That(Cells(f, "Missing Predecessors")(0), [Is].EqualTo("1"))
            Assert.That(Cells(f, "Out of Sequence Tasks")(0), [Is].EqualTo("0"))
            Assert.That(Cells(f, "Summary Tasks with Logic")(0), [Is].EqualTo("2"))
            Assert.That(Cells(f, "Tasks Not on the Project Calendar")(0), [Is].EqualTo("1"))
            Assert.That(Tagged(host, "BRIDEVIK1"), [Is].EqualTo({7}))
            Assert.That(Tagged(host, "BRIDEVIK3"), [Is].EqualTo({1, 5}))
            Assert.That(Tagged(host, "BRIDEVIK21"), [Is].EqualTo({6}))
            ' A second run clears the tags of the first before it tags again.
            Dim tag = host.App.FieldNameToFieldConstant("Text9")
            Dim firstTags = host.Task(7).GetField(tag)
            Run(f, "Missing Predecessors")
            Assert.That(host.Task(7).GetField(tag), [Is].EqualTo(firstTags))
            ' A click on the row's label filters the tasks to those the check tagged.
            Dim r = Row(f, "Summary Tasks with Logic").GetBounds(ItemBoundsPortion.Label)
            Dim click = GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            click.Invoke(Rows(f), {New MouseEventArgs(MouseButtons.Left, 1, r.X + 5, r.Y + r.Height \ 2, 0)})
            host.App.SelectSheet()
            Assert.That(host.App.ActiveSelection.Tasks.Cast(Of MSP.Task)().Select(Function(t) t.UniqueID), [Is].EqualTo({1, 5}))
        End Using
    End Sub

    <Test>
    Public Sub DecmChecklistComparesThePriorSchedule()
        Dim prior As String = Nothing
        ' Current: Delivery (8) follows Testing start-to-finish; Requirements (2) is exempt from 06A504a;
        ' Design Complete (4) has started, Fabrication (6) is forecast to start the working day after the status date;
        ' Testing (7, LOE, driving Delivery) is exempt from 06A210a; Drawings (3) finished after the status date.
        ' Prior: Requirements and Drawings (3) started earlier than they now show, and Fabrication was due on 2026-02-23.
        Using host As New TestHost(edit:=Sub(doc)
                                             prior = doc.ToString()
                                             TestHost.SetTask(doc, 8, "Predecessors", "7SF")
                                             TestHost.SetTask(doc, 2, "Text4", "{06A504a}")
                                             TestHost.SetTask(doc, 4, "ActualStart", "2026-02-20T17:00:00")
                                             TestHost.SetTask(doc, 6, "Start", "2026-03-09T08:00:00")
                                             TestHost.SetTask(doc, 7, "Text4", "{06A210a}")
                                             TestHost.SetTask(doc, 3, "ActualFinish", "2026-03-09T17:00:00")
                                         End Sub)
            Dim p = JObject.Parse(prior)
            TestHost.SetTask(p, 2, "ActualStart", "2026-01-30T08:00:00")
            TestHost.SetTask(p, 3, "ActualStart", "2026-02-06T08:00:00")
            Dim priorPath = Path.Combine(host.Folder, "Prior.mpp")
            File.WriteAllText(priorPath, p.ToString())
            Dim f = Open(host, "DECM")
            host.Answer = Function(w) TypeOf w Is frmInspectSched OrElse If(w.GetType().Name = "DialogForm", PickFile(w, priorPath), TestHost.Close(w, DialogResult.OK))
            TestHost.Ctl(Of CheckBox)(f, "chkExempt").Checked = True
            Assert.That(Rows(f).Items.Count, [Is].EqualTo(13))
            Run(f, "(06A208a)", "(06A210a)", "(06A504a)", "(06A504b)", "(06A506a)", "(06A506c)")
            Assert.That(host.Seen, Has.Member("Other Utilities - Inspect Schedule: Process complete!"), String.Join(" | ", host.Seen))
            Assert.That(Cells(f, "(06A208a)"), [Is].EqualTo({"1", "NA", " <= 0", "0"}))
            Assert.That(Cells(f, "(06A504a)"), [Is].EqualTo({"1", "100", " <= 10", "1"}))
            Assert.That(Cells(f, "(06A504b)"), [Is].EqualTo({"0", "0", " <= 10", "0"}))
            Assert.That(Cells(f, "(06A506c)"), [Is].EqualTo({"1", "50", " <= 1", "0"}))
            Assert.That(Cells(f, "(06A210a)"), [Is].EqualTo({"0", "0", "  = 0", "1"}))
            Assert.That(Cells(f, "(06A506a)"), [Is].EqualTo({"1", "33.33", " <= 5", "0"}))
            Assert.That(Tagged(host, "DECM4"), [Is].EqualTo({8}))
            Assert.That(Tagged(host, "DECM10"), [Is].EqualTo({3}))
            Assert.That(Tagged(host, "DECM13"), [Is].EqualTo({6}))
            Assert.That(host.App.ActiveProject.Name, [Is].EqualTo("Plan.mpp"), "the prior schedule is closed")
        End Using
    End Sub

    <Test>
    Public Sub DcmaChecklistRunsLogicLagsAndRelationshipTypes()
        ' Testing (7) loses its predecessor, so Fabrication (6) has no successor; Fabrication follows Design
        ' Complete start-to-start with a lag. Summaries, milestones and the finished task are left out; Testing
        ' is made discrete (PC, not LOE) so that it counts.
        Using host As New TestHost(edit:=Sub(doc)
                                             TestHost.SetTask(doc, 7, "Text1", "PC")
                                             TestHost.SetTask(doc, 7, "Predecessors", Nothing)
                                             TestHost.SetTask(doc, 6, "Predecessors", "4SS+1d")
                                         End Sub)
            Dim f = Open(host, "DCMA")
            Assert.That(Rows(f).Items.Count, [Is].EqualTo(14))
            Run(f, "1. Logic", "3. Lags", "4. Relationship Types")
            Assert.That(Cells(f, "1. Logic"), [Is].EqualTo({"2", "66.67", " <= 5", "-"}))
            Assert.That(Cells(f, "3. Lags"), [Is].EqualTo({"1", "50", " <= 5", "-"}))
            Assert.That(Cells(f, "4. Relationship Types"), [Is].EqualTo({"1", "50", " >= 90", "-"}))
            Assert.That(Row(f, "1. Logic").SubItems(2).BackColor, [Is].EqualTo(Drawing.Color.PaleVioletRed))
            Assert.That(Tagged(host, "DCMA1"), [Is].EqualTo({6, 7}))
            Assert.That(Tagged(host, "DCMA3"), [Is].EqualTo({6}))
            Assert.That(Tagged(host, "DCMA4"), [Is].EqualTo({6}))
        End Using
    End Sub

    <Test>
    Public Sub AllChecklistRoutesEachGroupAndMenuSwitchesLists()
        Using host As New TestHost(edit:=Sub(doc) TestHost.SetTask(doc, 8, "Predecessors", "7SF"))
            Dim f = Open(host, "ALL")
            Dim lv = Rows(f)
            Assert.That(lv.Items.Count, [Is].EqualTo(56))
            Assert.That({lv.Items(0).Group.Name, lv.Items(14).Group.Name, lv.Items(27).Group.Name}, [Is].EqualTo({"grpDCMA", "grpDECM", "grpBRIDEVIK"}))
            Run(f, "1. Logic", "(06A208a)", "Tasks Not on the Project Calendar")
            Assert.That(Cells(f, "1. Logic"), [Is].EqualTo({"0", "0", " <= 5", "-"}))
            Assert.That(Cells(f, "(06A208a)"), [Is].EqualTo({"1", "NA", " <= 0", "-"}))
            Assert.That(Cells(f, "Tasks Not on the Project Calendar")(0), [Is].EqualTo("1"))
            Dim menu = CType(f.MainMenuStrip.Items(0), ToolStripMenuItem)
            menu.DropDownItems.Cast(Of ToolStripItem)().Single(Function(m) m.Text = "DECM").PerformClick()
            Assert.That(lv.Items.Cast(Of ListViewItem)().Select(Function(i) i.Group.Name).Distinct(), [Is].EqualTo({"grpDECM"}))
            Assert.That(lv.Items.Count, [Is].EqualTo(13))
        End Using
    End Sub

    <Test>
    Public Sub AllChecksRunTogetherAndFiltersAddRowsByFieldName()
        ' Fabrication (6) is a planning package with a zero baseline duration, Testing (7) one of five days,
        ' given in hours; Drawings (3) and Fabrication have resources. Build (5, made Unique ID 11) starts its
        ' baseline a day after its first subtask's, Design (1) ends its baseline a week after its last's.
        Using host As New TestHost(edit:=Sub(doc)
                                             TestHost.SetTask(doc, 6, "Text1", "PP")
                                             TestHost.SetTask(doc, 6, "BaselineDuration", "0d")
                                             TestHost.SetTask(doc, 7, "Text1", "PP")
                                             TestHost.SetTask(doc, 7, "Duration", "40h")
                                             TestHost.SetTask(doc, 5, "BaselineStart", "2026-02-24T08:00:00")
                                             TestHost.SetTask(doc, 5, "UniqueID", 11)
                                             TestHost.SetTask(doc, 1, "BaselineFinish", "2026-02-27T17:00:00")
                                             TestHost.SetTask(doc, 3, "ResourceNames", "Engineer")
                                             TestHost.SetTask(doc, 6, "ResourceNames", "Welder")
                                         End Sub)
            Dim priorPath = Path.Combine(host.Folder, "Prior.mpp")
            File.Copy(host.SchedulePath, priorPath)
            Dim f = Open(host, "ALL")
            host.Answer = Function(w) TypeOf w Is frmInspectSched OrElse If(w.GetType().Name = "DialogForm", PickFile(w, priorPath), TestHost.Close(w, DialogResult.OK))
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(TestHost.Ctl(Of CheckBox)(f, "ck_SelectAll"), {EventArgs.Empty})
            Run(f)
            Assert.That(host.Seen, Has.Member("Other Utilities - Inspect Schedule: Process complete!"), String.Join(" | ", host.Seen))
            Assert.That(Cells(f, "(06A101a)").Take(2), [Is].EqualTo({"1", "50"}))
            Assert.That(Tagged(host, "DECM1"), [Is].EqualTo({6}))
            Assert.That(Cells(f, "Tasks with Resources Assigned")(0), [Is].EqualTo("2"))
            Assert.That(Tagged(host, "BRIDEVIK24"), [Is].EqualTo({3, 6}))
            Assert.That({Cells(f, "Summary Baselines Not Aligned")(0), Cells(f, "Durations Not in Days")(0)}, [Is].EqualTo({"2", "1"}))
            Assert.That({Tagged(host, "BRIDEVIK17"), Tagged(host, "BRIDEVIK26")}, [Is].EqualTo({({1, 11}), ({7})}))
        End Using
    End Sub

    ''' <summary>Answers the open-file dialog (Mono's) with this file.</summary>
    Friend Shared Function PickFile(dialog As Form, file As String) As Boolean
        dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
        dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
        Return True
    End Function

End Class
