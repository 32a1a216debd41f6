''' <summary>
''' Tests the Navigate Tasks window, which lists the links of the selected task and moves Project's
''' selection along them. Choose activates the first row of a list, as a user would, and Row reads
''' that row back. When the target task is hidden by a filter, the window offers to clear the filter
''' before selecting it. The second test drives the ribbon button: repeated clicks show the window
''' only once and modeless, while a settings profile that asks for it always displayed shows it
''' modal, and bNavTaskOpen is only set while the modeless window is open.
''' </summary>
<TestFixture, NonParallelizable>
Public Class NavTasksTests

    ''' <summary>What the first row of a link list shows: ID, name, link type and lag.</summary>
    Private Shared Function Row(frm As Form, list As String) As String
        ' Joins the texts of every sub item with "|", for example "6|Fabrication|FS|1 day".
        Return String.Join("|", TestHost.Ctl(Of ListView)(frm, list).Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(x) x.Text))
    End Function

    ''' <summary>Chooses the first row of a link list, as a double-click or Enter does.</summary>
    Private Shared Sub Choose(frm As Form, list As String)
        Dim lv = TestHost.Ctl(Of ListView)(frm, list)
        lv.Items(0).Selected = True
        ' Setting Selected alone does not raise ItemActivate. The protected OnItemActivate is
        ' called by reflection, so the form's handler runs as it would on Enter.
        GetType(ListView).GetMethod("OnItemActivate", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lv, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    <Test>
    Public Sub MovesAlongTheLinksAndSelectsEachTaskInProject()
        Using host As New TestHost()
            ' The navigation form is left open. Every other window is closed with Yes, which
            ' accepts the offer to clear the filter.
            host.Answer = Function(f) TypeOf f Is frmNavTasks OrElse TestHost.Close(f, DialogResult.Yes)
            host.App.SelectRow(2, False)
            Dim frm As New frmNavTasks
            frm.Show()
            Application.DoEvents()
            Assert.That(host.Addin.bNavTaskOpen)
            Choose(frm, "lvSuccessors")
            ' Design Complete (UID 4) is hidden by a filter: the form offers to clear it.
            SmallJobsTests.Hide(host, "Design Complete")
            Choose(frm, "lvSuccessors")
            ' After Yes the filter is cleared and the hidden task is selected. The label and both
            ' lists are rebuilt for it.
            Assert.That(host.App.ActiveCell.Task.UniqueID, [Is].EqualTo(4))
            Assert.That(host.Seen, Has.Some.Contains("currently hidden"))
            Assert.That(TestHost.Ctl(Of Label)(frm, "lblTask").Text, [Is].EqualTo("4 - Design Complete"))
            Assert.That(Row(frm, "lvSuccessors"), [Is].EqualTo("6|Fabrication|FS|1 day"))
            Choose(frm, "lvPredecessors")
            Assert.That(host.App.ActiveCell.Task.UniqueID, [Is].EqualTo(3))
            Assert.That(Row(frm, "lvPredecessors"), [Is].EqualTo("2|Requirements|FS|0 days"))
            frm.Close()
            Assert.That(host.Addin.bNavTaskOpen, [Is].False)
        End Using
    End Sub

    <Test>
    Public Sub SecondClickOnlyActivatesAndTheProfileOptionMakesItModal()
        ' Clearing these settings means no stored profile asks for a modal window during the first
        ' clicks.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\VB and VBA Program Settings\" & frmOthSettings.OTHSETTINGS_SAVE, False)
        Using host As New TestHost()
            Dim modal As New List(Of Boolean)
            ' Every window shown is recorded with its Modal flag. Modeless ones stay open, and
            ' modal ones are closed with OK so ShowDialog returns.
            Dim answer As Func(Of Form, Boolean) = Function(f)
                                                       modal.Add(f.Modal)
                                                       Return Not f.Modal OrElse TestHost.Close(f, DialogResult.OK)
                                                   End Function
            host.Answer = answer
            SmallJobsTests.Activate(host)
            host.Click("Navigate Tasks")
            host.Click("Navigate Tasks")
            ' The pause and DoEvents give a second window time to appear before the count is
            ' checked, so "shown once" is not a timing accident.
            Threading.Thread.Sleep(100)
            Application.DoEvents()
            Assert.That(modal, [Is].EqualTo({False}), "shown once, modeless")
            Application.OpenForms.OfType(Of frmNavTasks)().Single().Close()
            ' A profile made in Other Utility Settings with "Always Display Navigate Tasks" ticked.
            SmallJobsTests.InOthSettings(host, New Queue(Of String)({"Alpha"}), Sub(f, menu)
                                                                                    menu("CreateNewProfileToolStripMenuItem")
                                                                                    SmallJobsTests.Fill(f, 1)
                                                                                    TestHost.Ctl(Of CheckBox)(f, "ckAlwaysDisplayNavTasks").Checked = True
                                                                                    menu("SaveToolStripMenuItem")
                                                                                End Sub)
            ' InOthSettings replaced the host's Answer, so it is put back and the record cleared
            ' before the next click.
            modal.Clear()
            host.Answer = answer
            host.Click("Navigate Tasks")
            Assert.That(modal, [Is].EqualTo({True}))
            ' The modal window has returned by now, and bNavTaskOpen stays False.
            Assert.That(host.Addin.bNavTaskOpen, [Is].False)
        End Using
    End Sub
End Class
