' Test support: starts the host stand-in on a copy of a schedule and answers the modal windows a job opens
' (message boxes and forms) from a timer that runs inside their modal loops.

Public Class TestHost
    Implements IDisposable

    Public ReadOnly Window As HostWindow
    Public ReadOnly Folder As String
    Public ReadOnly SchedulePath As String
    ''' <summary>Every window the timer saw open, in order, with the text of message boxes.</summary>
    Public ReadOnly Seen As New List(Of String)
    ''' <summary>Answers a window: return True once it has been dealt with. The default closes it.</summary>
    Public Answer As Func(Of Form, Boolean) = Function(f) Close(f, DialogResult.OK)
    Private ReadOnly timer As New Timer With {.Interval = 50}
    Private ReadOnly known As New HashSet(Of Form)

    ''' <summary>Starts the host on a copy of the schedule in examples/, changed by edit when given.</summary>
    Public Sub New(Optional schedule As String = "Plan.json", Optional edit As Action(Of Newtonsoft.Json.Linq.JObject) = Nothing)
        Folder = Path.Combine(Path.GetTempPath(), "qv-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Dim doc = Newtonsoft.Json.Linq.JObject.Parse(File.ReadAllText(Path.Combine(Examples, schedule)))
        If edit IsNot Nothing Then edit(doc)
        SchedulePath = Path.Combine(Folder, Path.GetFileName(schedule))
        File.WriteAllText(SchedulePath, doc.ToString())
        Window = New HostWindow(SchedulePath)
        Window.Show()
        Application.DoEvents()
        For Each f As Form In Application.OpenForms
            known.Add(f)
        Next
        AddHandler timer.Tick, AddressOf Tick
        timer.Start()
    End Sub

    Public Shared ReadOnly Property Examples As String
        Get
            Dim d = New DirectoryInfo(TestContext.CurrentContext.TestDirectory)
            While Not Directory.Exists(Path.Combine(d.FullName, "examples"))
                d = d.Parent
            End While
            Return Path.Combine(d.FullName, "examples")
        End Get
    End Property

    Public ReadOnly Property App As MSP.Application
        Get
            Return Window.ProjectApp
        End Get
    End Property

    Public ReadOnly Property Addin As AddinModule
        Get
            Return Window.Addin
        End Get
    End Property

    Public Function Task(uid As Integer) As MSP.Task
        Return App.ActiveProject.Tasks.UniqueID(uid)
    End Function

    ''' <summary>A control of a form, found by name among all its descendants.</summary>
    Public Shared Function Ctl(Of T As Control)(f As Form, name As String) As T
        Return CType(f.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>Sets a field of the task with this Unique ID in a schedule JObject; Nothing removes the field.</summary>
    Public Shared Sub SetTask(doc As Newtonsoft.Json.Linq.JObject, uid As Integer, field As String, value As Newtonsoft.Json.Linq.JToken)
        Dim t = CType(doc("Tasks").Single(Function(x) CInt(x("UniqueID")) = uid), Newtonsoft.Json.Linq.JObject)
        If value Is Nothing Then t.Remove(field) Else t(field) = value
    End Sub

    ''' <summary>Clicks the ribbon button with this caption, as a user would.</summary>
    Public Sub Click(caption As String)
        Window.RibbonButton(caption).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>The text of a message box, or the title of another window.</summary>
    Public Shared Function TextOf(f As Form) As String
        Dim fi = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If fi IsNot Nothing Then Return f.Text & ": " & CStr(fi.GetValue(f))
        Return f.GetType().Name & ": " & f.Text
    End Function

    Public Shared Function Close(f As Form, result As DialogResult) As Boolean
        f.DialogResult = result
        f.Close()
        Return True
    End Function

    Private Sub Tick(sender As Object, e As EventArgs)
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            If known.Contains(f) OrElse Not f.Visible Then Continue For
            known.Add(f)
            Seen.Add(TextOf(f))
            If Not Answer(f) Then known.Remove(f)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Stop()
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            f.Close()
        Next
        Application.DoEvents()
        Try
            Directory.Delete(Folder, True)
        Catch ex As IOException
        End Try
    End Sub
End Class
