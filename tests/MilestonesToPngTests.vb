' MilestonesPro to PNG (frmBRIDEVIK_MLtoPNG): finds Milestones Professional files in a folder and saves their
' pages as PNG through the Milestones stand-in (a document is a text file with one line per page).
<TestFixture, NonParallelizable>
Public Class MilestonesToPngTests

    <Test>
    Public Sub SearchesWithAndWithoutSubfoldersAndExportsTheSelectedFiles()
        Using host As New TestHost()
            ' Alpha has two lines, so it exports as two numbered images, while a one line file
            ' gets a bare name. The .txt file and the sub folder check that only .mlx files are
            ' listed, and that sub folders are searched only on request.
            Dim import = Path.Combine(host.Folder, "charts")
            Directory.CreateDirectory(Path.Combine(import, "sub"))
            File.WriteAllLines(Path.Combine(import, "Alpha.mlx"), {"Summary", "Detail"})
            File.WriteAllLines(Path.Combine(import, "Bravo.mlx"), {"Summary"})
            File.WriteAllLines(Path.Combine(import, "sub", "Charlie.mlx"), {"Summary"})
            File.WriteAllText(Path.Combine(import, "notes.txt"), "not a chart")
            Dim export = Directory.CreateDirectory(Path.Combine(host.Folder, "png")).FullName

            ' The ribbon click is gated on activation, which fails here, so the form is opened
            ' directly afterwards.
            host.Click("MilestonesPro to PNG")
            Assert.That(host.Seen, [Is].Empty, "the activation stand-in refuses, so the click opens nothing")
            Dim frm = Open(host)
            Assert.That(host.Seen, Has.None.StartsWith("BRIDEVIK Utilities"), "Milestones Professional is detected as installed")

            TestHost.Ctl(Of TextBox)(frm, "txtImportLoc").Text = import
            ' Unticked, only the top folder is searched. Ticked, Charlie in "sub" is found as
            ' well.
            TestHost.Ctl(Of CheckBox)(frm, "chkSearchSubs").Checked = False
            TestHost.Ctl(Of Button)(frm, "btnSearch").PerformClick()
            Assert.That(Found(frm), [Is].EquivalentTo({"Alpha.mlx", "Bravo.mlx"}))
            TestHost.Ctl(Of CheckBox)(frm, "chkSearchSubs").Checked = True
            TestHost.Ctl(Of Button)(frm, "btnSearch").PerformClick()
            Assert.That(Found(frm), [Is].EquivalentTo({"Alpha.mlx", "Bravo.mlx", "Charlie.mlx"}))

            ' The rows of the grid and Found share one order, so Bravo's index in the names picks
            ' its row, and its Col_Select tick is cleared to leave it out of the export.
            TestHost.Ctl(Of DataGridView)(frm, "dgvFoundFiles").Rows(Array.IndexOf(Found(frm), "Bravo.mlx")).Cells("Col_Select").Value = False
            TestHost.Ctl(Of TextBox)(frm, "txtExportLoc").Text = export
            TestHost.Ctl(Of Button)(frm, "btnSaveFiles").PerformClick()
            Assert.That(host.Seen, Has.Some.EndsWith("Export process complete!"))
            ' Only the selected files are written: Alpha as Alpha_1 and Alpha_2, Charlie under its
            ' own name, and nothing for Bravo.
            Assert.That(Directory.GetFiles(export).Select(AddressOf Path.GetFileName), [Is].EquivalentTo({"Alpha_1.PNG", "Alpha_2.PNG", "Charlie.PNG"}))
        End Using
    End Sub

    <Test>
    Public Sub ExportSkipsAFileWhosePageCannotBeSavedAndGoesOn()
        Using host As New TestHost()
            Dim import = Directory.CreateDirectory(Path.Combine(host.Folder, "charts")).FullName
            File.WriteAllLines(Path.Combine(import, "Alpha.mlx"), {"Summary"})
            File.WriteAllLines(Path.Combine(import, "Bravo.mlx"), {"Summary"})
            Dim export = Directory.CreateDirectory(Path.Combine(host.Folder, "png")).FullName
            ' A folder of the image's name, so Alpha's page cannot be saved.
            Directory.CreateDirectory(Path.Combine(export, "Alpha.PNG"))

            Dim frm = Open(host)
            TestHost.Ctl(Of TextBox)(frm, "txtImportLoc").Text = import
            TestHost.Ctl(Of Button)(frm, "btnSearch").PerformClick()
            TestHost.Ctl(Of TextBox)(frm, "txtExportLoc").Text = export
            ' Alpha's page fails, a message says so, and the loop still goes on to Bravo and ends
            ' with the completion message.
            TestHost.Ctl(Of Button)(frm, "btnSaveFiles").PerformClick()
            Assert.That(host.Seen, Has.Some.Contains("could not save the file").And.Some.EndsWith("Export process complete!"))
            Assert.That(File.Exists(Path.Combine(export, "Bravo.PNG")), [Is].True)
        End Using
    End Sub

    <Test>
    Public Sub ExportToAMissingFolderIsRefused()
        Using host As New TestHost()
            Dim frm = Open(host)
            ' A folder that does not exist is refused before anything is written.
            TestHost.Ctl(Of TextBox)(frm, "txtExportLoc").Text = Path.Combine(host.Folder, "missing")
            TestHost.Ctl(Of Button)(frm, "btnSaveFiles").PerformClick()
            Assert.That(host.Seen, Has.Some.Contains("The export location does not exist."))
        End Using
    End Sub

    <Test>
    Public Sub FoldersAndSubfolderChoiceAreKeptPerProfileTag()
        ' The Keywords tag is moved into the profile property when the add-in reads it, so the
        ' form's folders are stored under the Alpha tag.
        Using host As New TestHost(edit:=Sub(doc) doc("DocumentProperties")("Keywords") = "BRIDEVIK:Alpha")
            Dim frm = Open(host)
            ' Answer is set again before each browse, because Open installed one with no folder.
            ' Each dialog then returns its own path.
            host.Answer = Function(f) Answer(f, host.Folder)
            TestHost.Ctl(Of Button)(frm, "btnImpBrowse").PerformClick()
            host.Answer = Function(f) Answer(f, Path.GetTempPath())
            TestHost.Ctl(Of Button)(frm, "btnExpBrowse").PerformClick()
            TestHost.Ctl(Of CheckBox)(frm, "chkSearchSubs").Checked = True
            TestHost.Ctl(Of Button)(frm, "btnSearch").PerformClick()
            ' Closing stores both folders and the sub folder choice for the current tag.
            frm.Close()

            ' Beta comes first: a tag with nothing saved gets none of Alpha's values. Alpha then
            ' gets all three back.
            For Each tag In {"Beta", "Alpha"}
                host.App.ActiveProject.CustomDocumentProperties("BRIDEVIK_Profile").Value = tag
                frm = Open(host)
                Dim saved = tag = "Alpha"
                Assert.That(TestHost.Ctl(Of TextBox)(frm, "txtImportLoc").Text = host.Folder, [Is].EqualTo(saved), tag)
                Assert.That(TestHost.Ctl(Of TextBox)(frm, "txtExportLoc").Text = Path.GetTempPath(), [Is].EqualTo(saved), tag)
                Assert.That(TestHost.Ctl(Of CheckBox)(frm, "chkSearchSubs").Checked, [Is].EqualTo(saved), tag)
                frm.Close()
            Next
        End Using
    End Sub

    ''' <summary>Opens the form as the ribbon handler does after activation (shown modeless here).</summary>
    Private Shared Function Open(host As TestHost) As frmBRIDEVIK_MLtoPNG
        ' The Answer is reset on each open, so a folder set for an earlier browse is not picked
        ' again.
        host.Answer = Function(f) Answer(f)
        Dim frm As New frmBRIDEVIK_MLtoPNG
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>Leaves the form under test open, picks this folder in Mono's folder dialog (its DialogForm
    ''' holds the dialog as "owner") and answers the rest with OK.</summary>
    Private Shared Function Answer(f As Form, Optional folder As String = Nothing) As Boolean
        If TypeOf f Is frmBRIDEVIK_MLtoPNG Then Return True
        ' Only the folder dialog's window has a private "owner" field that holds a
        ' FolderBrowserDialog. For every other form the field or the cast gives Nothing, and the
        ' form is just closed with OK.
        Dim owner = f.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim dialog = If(owner Is Nothing, Nothing, TryCast(owner.GetValue(f), FolderBrowserDialog))
        If dialog IsNot Nothing Then dialog.SelectedPath = folder
        Return TestHost.Close(f, DialogResult.OK)
    End Function

    Private Shared Function Found(frm As Form) As String()
        ' The Col_Name values are read in row order, so their index also locates a row.
        Return TestHost.Ctl(Of DataGridView)(frm, "dgvFoundFiles").Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("Col_Name").Value)).ToArray()
    End Function

End Class
