' Stand-in for Microsoft Project as the host of the add-in: reads a schedule file into the Project
' stand-in, creates QuasaVia.AddinModule and connects it through the Add-in Express stand-in, and shows the
' OBTEREL ribbon (one button per ribbon button, split button and menu item, by caption) above a read-only
' grid of the tasks. It raises WindowActivate when the window is activated and ApplicationBeforeClose when
' it closes, and "Save Schedule" writes the tasks back to the file. It also registers Milestones Professional
' (the class key and file-type keys an install creates under HKLM\Software\Classes) for its stand-in.

Public Class HostWindow
    Inherits Form

    Public ReadOnly ProjectApp As New MSP.Application
    Public ReadOnly Addin As QuasaVia.AddinModule
    Private ReadOnly grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}
    Private ReadOnly ribbon As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}

    Public Sub New(schedulePath As String)
        For Each key In {"Milestones", ".mlb", ".mld", ".mle", ".mlf", ".mlg", ".mlh", ".mlj"}
            Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\Classes\" & key).Close()
        Next
        ProjectApp.FileOpenEx(schedulePath)
        Addin = New QuasaVia.AddinModule
        Addin.Connect(ProjectApp)
        Text = ProjectApp.ActiveProject.Name & " - Project"
        Width = 1100
        Height = 650
        KeyPreview = True
        Controls.Add(grid)
        Controls.Add(ribbon)
        For Each rtab In Addin.GetContainer().Components.OfType(Of ADXRibbonTab)()
            For Each grp In rtab.Controls
                Dim box As New GroupBox With {.Text = grp.Caption, .AutoSize = True}
                Dim row As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoSize = True}
                box.Controls.Add(row)
                AddButtons(row, grp.Controls)
                ribbon.Controls.Add(box)
            Next
        Next
        Dim save As New Button With {.Text = "Save Schedule", .AutoSize = True}
        AddHandler save.Click, Sub() ProjectApp.ActiveProject.Save()
        ribbon.Controls.Add(save)
        RefreshGrid()
    End Sub

    Private Sub AddButtons(row As FlowLayoutPanel, items As IEnumerable(Of ADXControlComponent))
        For Each item In items
            If TypeOf item Is ADXRibbonMenu Then
                AddButtons(row, item.Controls)
                Continue For
            End If
            Dim b As New Button With {.Text = item.Caption, .AutoSize = True, .Tag = item}
            AddHandler b.Click, Sub()
                                    item.Click()
                                    RefreshGrid()
                                End Sub
            row.Controls.Add(b)
            AddButtons(row, item.Controls)
        Next
    End Sub

    ''' <summary>The ribbon button (or menu item) with this caption.</summary>
    Public Function RibbonButton(caption As String) As Button
        Return AllControls(ribbon).OfType(Of Button)().First(Function(b) b.Text = caption AndAlso b.Tag IsNot Nothing)
    End Function

    Private Shared Iterator Function AllControls(c As Control) As IEnumerable(Of Control)
        For Each child As Control In c.Controls
            Yield child
            For Each grand In AllControls(child)
                Yield grand
            Next
        Next
    End Function

    Public Sub RefreshGrid()
        Dim p = ProjectApp.ActiveProject
        grid.Columns.Clear()
        Dim names = {"ID", "Unique ID", "Name", "Duration", "Start", "Finish", "Predecessors"}.ToList()
        For Each t As MSP.Task In p.Tasks
            For Each key In t.FieldNames
                If Not names.Contains(key, StringComparer.OrdinalIgnoreCase) Then names.Add(key)
            Next
        Next
        For Each n In names
            grid.Columns.Add(n, n)
        Next
        For Each t As MSP.Task In p.Tasks
            grid.Rows.Add(names.Select(Function(n) CObj(t.GetField(ProjectApp.FieldNameToFieldConstant(n)))).ToArray())
        Next
    End Sub

    Protected Overrides Sub OnActivated(e As EventArgs)
        MyBase.OnActivated(e)
        ProjectApp.OnWindowActivate()
        UpdateEnabled()
    End Sub

    Private Sub UpdateEnabled()
        For Each b In AllControls(ribbon).OfType(Of Button)().Where(Function(x) x.Tag IsNot Nothing)
            b.Enabled = CType(b.Tag, ADXControlComponent).Enabled
        Next
    End Sub

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        ProjectApp.OnBeforeClose()
        MyBase.OnFormClosing(e)
    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        If Addin.HandleShortcuts AndAlso e.Control AndAlso e.Shift AndAlso e.KeyCode = Keys.F Then
            For Each s In Addin.GetContainer().Components.OfType(Of ADXKeyboardShortcut)().Where(Function(x) x.ShortcutText = "Ctrl+Shift+F")
                s.Press()
            Next
        End If
    End Sub
End Class

Public Module Program
    Public Sub Main(args As String())
        If args.Length <> 1 Then
            Console.Error.WriteLine("usage: QuasaVia.Host.exe <schedule.json>")
            Environment.Exit(2)
        End If
        Application.EnableVisualStyles()
        Application.Run(New HostWindow(args(0)))
    End Sub
End Module
