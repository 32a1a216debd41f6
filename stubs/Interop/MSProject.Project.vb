' Stand-in for Microsoft Project's object model (Microsoft.Office.Interop.MSProject): a project read from
' and saved to a schedule file (JSON, see the README), with its tasks, calendars, custom field names and
' value lists, and document properties.

Namespace Microsoft.Office.Interop.MSProject

    Partial Public Class Project
        Friend ReadOnly AllTasks As New List(Of Task)
        Friend FilePath As String
        Friend ReadOnly Doc As JObject

        Public ReadOnly Property Application As Application
        Public ReadOnly Property Parent As Application
            Get
                Return Application
            End Get
        End Property
        Public ReadOnly Property BaseCalendars As New Calendars
        Public ReadOnly Property BuiltinDocumentProperties As New DocumentProperties
        Public ReadOnly Property CustomDocumentProperties As New DocumentProperties
        Public ReadOnly Property ProjectSummaryTask As Task
        Public Property StatusDate As Object = "NA"
        Public Property HoursPerDay As Double = 8
        Public Property DefaultFinishTime As Object = #5:00:00 PM#
        Public Property DefaultDurationUnits As PjFormatUnit = PjFormatUnit.pjDay
        Public Property CurrentFilter As String = "All Tasks"
        Public Property CurrentTable As String = "Entry"
        Public Property CurrentView As String = "Gantt Chart"
        ''' <summary>The project calendar's name.</summary>
        Private CalendarName As String

        ''' <summary>Reads a schedule file.</summary>
        Public Sub New(app As Application, path As String)
            Application = app
            FilePath = IO.Path.GetFullPath(path)
            Doc = JObject.Parse(IO.File.ReadAllText(FilePath))
            HoursPerDay = If(Doc.Value(Of Double?)("HoursPerDay"), 8)
            If Doc("StatusDate") IsNot Nothing Then StatusDate = CDate(Doc.Value(Of String)("StatusDate"))
            For Each c As JObject In If(Doc("Calendars"), JArray.Parse("[{""Name"":""Standard""}]"))
                Dim cal As New Calendar With {.Name = c.Value(Of String)("Name")}
                Dim shifts = ReadShifts(If(c("Shifts"), JArray.Parse("[[""08:00"",""12:00""],[""13:00"",""17:00""]]")))
                For Each d In If(c("WorkingDays"), JArray.Parse("[2,3,4,5,6]"))
                    cal.WeekDays(CInt(d) - 1).Shifts.AddRange(shifts)
                Next
                For Each e As JObject In If(c("Exceptions"), New JArray())
                    cal.Exceptions(CDate(e.Value(Of String)("Date")).Date) = ReadShifts(If(e("Shifts"), New JArray()))
                Next
                BaseCalendars.List.Add(cal)
            Next
            CalendarName = If(Doc.Value(Of String)("Calendar"), BaseCalendars(1).Name)
            For Each p As JProperty In If(Doc("DocumentProperties"), New JObject())
                BuiltinDocumentProperties.Add(p.Name, False, MsoDocProperties.msoPropertyTypeString, Plain(p.Value))
            Next
            If Not BuiltinDocumentProperties.List.Any(Function(p) p.Name = "Keywords") Then BuiltinDocumentProperties.Add("Keywords", False, MsoDocProperties.msoPropertyTypeString, "")
            For Each p As JProperty In If(Doc("CustomDocumentProperties"), New JObject())
                CustomDocumentProperties.Add(p.Name, False, MsoDocProperties.msoPropertyTypeString, Plain(p.Value))
            Next
            ProjectSummaryTask = New Task(Me)
            ProjectSummaryTask.Values("Name") = Name
            ProjectSummaryTask.Values("OutlineLevel") = 0
            For Each p As JProperty In If(Doc("ProjectFields"), New JObject())
                ProjectSummaryTask.Values(Fields.Find(p.Name).Key) = Plain(p.Value)
            Next
            For Each t As JObject In If(Doc("Tasks"), New JArray())
                Dim task As New Task(Me)
                For Each p As JProperty In t.Properties()
                    If p.Name = "Predecessors" Then Continue For
                    Dim f = Fields.Find(p.Name)
                    If f Is Nothing Then Throw New FormatException("Unknown task field in schedule: " & p.Name)
                    task.Values(f.Key) = Plain(p.Value)
                Next
                AllTasks.Add(task)
            Next
            Dim row = 0
            For Each t As JObject In If(Doc("Tasks"), New JArray())
                Dim preds = t.Value(Of String)("Predecessors")
                Dim succ = AllTasks(row)
                row += 1
                If String.IsNullOrEmpty(preds) Then Continue For
                For Each p In preds.Split(","c)
                    Dim m = Text.RegularExpressions.Regex.Match(p.Trim(), "^(\d+)(FS|SS|FF|SF)?(([+-][0-9.]+)\s*(e?)([a-z]*))?$", Text.RegularExpressions.RegexOptions.IgnoreCase)
                    If Not m.Success Then Throw New FormatException("Bad predecessor: " & p)
                    Dim dep As New TaskDependency With {.From = AllTasks(CInt(m.Groups(1).Value) - 1), .To = succ}
                    If m.Groups(2).Success Then dep.Type = CType(Array.IndexOf({"FF", "FS", "SF", "SS"}, m.Groups(2).Value.ToUpperInvariant()), PjTaskLinkType)
                    If m.Groups(3).Success Then
                        dep.Lag = Fields.ParseDuration(m.Groups(3).Value, HoursPerDay * 60)
                        Dim u = m.Groups(6).Value.ToLowerInvariant()
                        Dim unit = If(u.StartsWith("h"), "Hour", If(u.StartsWith("w"), "Week", If(u.StartsWith("mo"), "Month", If(u.StartsWith("m"), "Minute", "Day"))))
                        dep.LagType = CType([Enum].Parse(GetType(PjFormatUnit), If(m.Groups(5).Value = "e", "pjElapsed" & unit, If(unit = "Month", "pjMonthUnit", "pj" & unit))), PjFormatUnit)
                    End If
                    dep.From.Links.Add(dep)
                    succ.Links.Add(dep)
                Next
            Next
        End Sub

        Private Shared Function Plain(v As JToken) As Object
            If v.Type = JTokenType.Null Then Return Nothing
            If TypeOf v Is JValue Then Return CType(v, JValue).Value
            Return v.ToString()
        End Function

        Private Shared Function ReadShifts(a As JToken) As List(Of TimeSpan())
            Return a.Select(Function(s) New TimeSpan() {TimeSpan.Parse(CStr(s(0))), TimeSpan.Parse(CStr(s(1)))}).ToList()
        End Function

        Public ReadOnly Property Name As String
            Get
                ' Always ends in .mpp, whatever the schedule file's own extension, while Project
                ' gives the name the file was opened or saved under.
                Return IO.Path.GetFileNameWithoutExtension(FilePath) & ".mpp"
            End Get
        End Property
        Public ReadOnly Property FullName As String
            Get
                Return FilePath
            End Get
        End Property
        Public ReadOnly Property Path As String
            Get
                Return IO.Path.GetDirectoryName(FilePath)
            End Get
        End Property
        Public ReadOnly Property Tasks As Tasks
            Get
                Return New Tasks(AllTasks)
            End Get
        End Property
        Public ReadOnly Property Calendar As Calendar
            Get
                Return BaseCalendars(CalendarName)
            End Get
        End Property
        ''' <summary>
        ''' Project returns the start date set for the project, and lets it be set; here it is
        ''' read-only and is taken as the earliest task start, or today when no task has a start
        ''' date.
        ''' </summary>
        Public ReadOnly Property ProjectStart As Date
            Get
                Dim d = AllTasks.Where(Function(t) TypeOf t.Start Is Date).Select(Function(t) CDate(t.Start))
                Return If(d.Any(), d.Min(), Date.Today)
            End Get
        End Property
        Public ReadOnly Property ProjectFinish As Date
            Get
                Dim d = AllTasks.Where(Function(t) TypeOf t.Finish Is Date).Select(Function(t) CDate(t.Finish))
                Return If(d.Any(), d.Max(), Date.Today)
            End Get
        End Property

        Private Function Earliest(key As String) As Object
            Dim d = AllTasks.Select(Function(t) t.Value(Fields.Find(key))).Where(Function(v) TypeOf v Is Date).Select(Function(v) CDate(v))
            Return If(d.Any(), CObj(d.Min()), "NA")
        End Function
        Private Function Latest(key As String) As Object
            Dim d = AllTasks.Select(Function(t) t.Value(Fields.Find(key))).ToList()
            If d.Count = 0 OrElse d.Any(Function(v) Not TypeOf v Is Date) Then Return "NA"
            Return d.Max(Function(v) CDate(v))
        End Function
        Public ReadOnly Property BaselineStart As Object
            Get
                Return Earliest("BaselineStart")
            End Get
        End Property
        Public ReadOnly Property BaselineFinish As Object
            Get
                Return Latest("BaselineFinish")
            End Get
        End Property
        Public ReadOnly Property ActualStart As Object
            Get
                Return Earliest("ActualStart")
            End Get
        End Property
        Public ReadOnly Property ActualFinish As Object
            Get
                Return Latest("ActualFinish")
            End Get
        End Property

        Public Sub Activate()
            Application.ActiveProject = Me
        End Sub

        ''' <summary>Writes the tasks' fields and the document properties back into the schedule file.</summary>
        Public Sub Save()
            Dim tasksOut = CType(Doc("Tasks"), JArray)
            For i = 0 To AllTasks.Count - 1
                Dim t = CType(tasksOut(i), JObject)
                For Each kv In AllTasks(i).Values
                    Dim f = Fields.Find(kv.Key)
                    Dim existing = t.Properties().FirstOrDefault(Function(p) Fields.Find(p.Name) Is f)
                    Dim name = If(existing IsNot Nothing, existing.Name, kv.Key)
                    t(name) = New JValue(kv.Value)
                Next
            Next
            For Each kind In {"DocumentProperties", "CustomDocumentProperties"}
                Dim props As New JObject
                For Each p In If(kind = "DocumentProperties", BuiltinDocumentProperties, CustomDocumentProperties).List
                    props(p.Name) = New JValue(p.Value)
                Next
                Doc(kind) = props
            Next
            IO.File.WriteAllText(FilePath, Doc.ToString())
        End Sub
    End Class

End Namespace
