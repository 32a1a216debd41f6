' Stand-in for Microsoft Project's object model (Microsoft.Office.Interop.MSProject): the Application with
' the members the add-in calls: field lookups, filters, the task sheet's rows and selection, Find and Sort,
' custom field names and value lists, date and duration formatting, working-time arithmetic, opening a
' second schedule, and the window events the host raises. It is not a scheduler.

Namespace Microsoft.Office.Interop.MSProject

    Partial Public Class Selection
        Friend ReadOnly Rows As List(Of Task)
        Friend Sub New(rows As List(Of Task))
            Me.Rows = rows
        End Sub
        ''' <summary>The selected tasks, Nothing when no task is selected.</summary>
        Public ReadOnly Property Tasks As Tasks
            Get
                If Rows.Count = 0 Then Return Nothing
                Return New Tasks(Rows)
            End Get
        End Property
    End Class

    Partial Public Class Cell
        Public Property Task As Task
    End Class

    Partial Public Class Window
        Public Property Caption As String
    End Class

    Friend Class FilterRow
        Public Field As String, Test As String, Value As Object, Operation As String = "And", Parenthesis As Boolean
    End Class

    Friend Class FilterDef
        Public ReadOnly Rows As New List(Of FilterRow)
        Public ShowSummaryTasks As Boolean
    End Class

    Partial Public Class _MSProject
        Private ReadOnly Filters As New Dictionary(Of String, FilterDef)(StringComparer.OrdinalIgnoreCase)
        Private SortKey As String = "ID"
        Private SortAscending As Boolean = True
        Private Selected As New List(Of Task)
        Private ActiveRow As Integer = 0

        Public Event WindowActivated(window As Window)
        Public Event Closing()

        Public Property ActiveProject As Project
        Public ReadOnly Property Application As _MSProject
            Get
                Return Me
            End Get
        End Property
        Friend ReadOnly OpenProjects As New List(Of Project)
        Public Property StatusBar As Object = ""
        Public Property ScreenUpdating As Boolean = True
        Public Property DisplayAlerts As Boolean = True
        Public Property Calculation As Integer = -1
        Public Property DefaultDateFormat As Integer = 0
        Public Property Top As Double = 0
        Public Property Left As Double = 0
        Public Property Width As Double = 800
        Public Property Height As Double = 600
        ''' <summary>
        ''' This is a fixed value in this stub, whereas Project reports the version that is
        ''' installed.
        ''' </summary>
        Public ReadOnly Property Version As String = "16.0"
        Public ReadOnly Property Name As String = "Microsoft Project"
        Public ReadOnly Property Edition As PjEditionType = PjEditionType.pjEditionProfessional

        ''' <summary>Opens a schedule file and makes it the active project.</summary>
        Public Function FileOpenEx(Name As String, Optional [ReadOnly] As Boolean = False) As Boolean
            ' ReadOnly is ignored in this stub, whereas Project opens the file read-only when it
            ' is True.
            Dim p As New Project(CType(Me, Application), Name)
            OpenProjects.Add(p)
            ActiveProject = p
            ResetView()
            Return True
        End Function

        Public Function FileCloseEx(Optional Save As PjSaveType = PjSaveType.pjDoNotSave) As Boolean
            ' Only pjSave saves here, so pjPromptSave closes without saving or asking, unlike
            ' Project, which asks the user first.
            If Save = PjSaveType.pjSave Then ActiveProject.Save()
            OpenProjects.Remove(ActiveProject)
            ActiveProject = OpenProjects.LastOrDefault()
            ResetView()
            Return True
        End Function

        Friend Sub ResetView()
            If ActiveProject IsNot Nothing Then ActiveProject.CurrentFilter = "All Tasks"
            SortKey = "ID"
            SortAscending = True
            Selected = New List(Of Task)
            ActiveRow = 0
        End Sub

        ''' <summary>What the host window does when it is activated or closed.</summary>
        Public Sub OnWindowActivate()
            RaiseEvent WindowActivated(ActiveWindow)
        End Sub

        Public Sub OnBeforeClose()
            RaiseEvent Closing()
        End Sub

        Public ReadOnly Property ActiveWindow As Window
            Get
                If ActiveProject Is Nothing Then Throw New COMException("No project is open.")
                Return New Window With {.Caption = ActiveProject.Name, .Project = ActiveProject}
            End Get
        End Property

        Public ReadOnly Property Projects(name As Object) As Project
            Get
                If TypeOf name Is String AndAlso Not IsNumeric(name) Then
                    Dim full = IO.Path.GetFullPath(CStr(name))
                    Return OpenProjects.First(Function(p) p.FullName = full OrElse p.Name = CStr(name))
                End If
                Return OpenProjects(CInt(name) - 1)
            End Get
        End Property

        ' ---- fields ----

        Public Function FieldNameToFieldConstant(FieldName As String, Optional FieldType As PjFieldType = PjFieldType.pjTask) As Integer
            Dim f = Fields.Find(FieldName)
            If f Is Nothing Then f = Fields.All.FirstOrDefault(Function(x) String.Equals(CustomName(x), FieldName, StringComparison.OrdinalIgnoreCase) AndAlso CustomName(x) <> "")
            If f Is Nothing Then Throw New COMException("The field name is not valid: " & FieldName)
            Return If(FieldType = PjFieldType.pjProject, f.Id - Fields.TaskBase + Fields.ProjectBase, f.Id)
        End Function

        Private Function CustomDef(f As FieldDef) As Newtonsoft.Json.Linq.JToken
            Return ActiveProject?.Doc("CustomFields")?(f.Key)
        End Function

        Private Function CustomName(f As FieldDef) As String
            Return If(CustomDef(f)?.Value(Of String)("Name"), "")
        End Function

        Public Function CustomFieldGetName(FieldID As Object) As String
            Return CustomName(Fields.ById(CInt(FieldID)))
        End Function

        Friend Function HasValueList(f As FieldDef) As Boolean
            Return CustomDef(f)?("Values") IsNot Nothing
        End Function

        Friend Function InValueList(f As FieldDef, v As String) As Boolean
            Return CustomDef(f)("Values").Any(Function(x) CStr(x(0)) = v)
        End Function

        ''' <summary>Item 0 is a value list entry's value, 1 its description; Index counts from 1.</summary>
        Public Function CustomFieldValueListGetItem(FieldID As Object, Item As Integer, Index As Integer) As String
            Dim f = Fields.ById(CInt(FieldID))
            If Not HasValueList(f) Then Throw New COMException("The field has no value list.")
            Dim values = CustomDef(f)("Values")
            If Index < 1 OrElse Index > values.Count() Then Throw New COMException("The index is not valid.")
            Return CStr(values(Index - 1)(Item))
        End Function

        Public Sub CustomFieldPropertiesEx(FieldID As Object, Optional Attribute As PjFieldAttributes = PjFieldAttributes.pjFieldAttributeNone,
                                           Optional SummaryCalc As PjSummaryCalc = PjSummaryCalc.pjCalcNone, Optional GraphicalIndicators As Boolean = False,
                                           Optional AutomaticallyRolldownToAssn As Boolean = False)
            ' Only the formula attribute does anything in this stub, and GraphicalIndicators and
            ' AutomaticallyRolldownToAssn are ignored. The values are copied once at this call,
            ' whereas Project keeps formula fields up to date on each calculation.
            If Attribute <> PjFieldAttributes.pjFieldAttributeFormula Then Return
            ' A formula field takes the formula's value in every task: a field reference such as
            ' "[Baseline Start]", or blank when the field has no formula.
            Dim f = Fields.ById(CInt(FieldID))
            Dim formula = ""
            Formulas.TryGetValue(f.Key, formula)
            Dim source As FieldDef = Nothing
            If formula <> "" Then
                source = Fields.Find(formula.Trim("["c, "]"c))
                ' Only a bare field reference is evaluated here and any other formula raises an
                ' error, whereas Project evaluates full formula expressions.
                If source Is Nothing OrElse Not formula.StartsWith("[") Then Throw New COMException("The formula is not supported: " & formula)
            End If
            For Each t In ActiveProject.AllTasks
                t.Values(f.Key) = If(source Is Nothing, Nothing, t.Value(source))
            Next
            If SummaryCalc <> PjSummaryCalc.pjCalcRollupMax AndAlso SummaryCalc <> PjSummaryCalc.pjCalcRollupMin Then Return
            ' A rolled-up summary task takes the latest (Max) or earliest (Min) date of its subtasks, the lowest summaries first.
            For Each t In Enumerable.Reverse(ActiveProject.AllTasks).Where(Function(x) x.Summary).ToList()
                Dim dates = ActiveProject.AllTasks.Where(Function(c) c.OutlineParent Is t AndAlso IsDate(c.Raw(f.Key))).Select(Function(c) CDate(c.Raw(f.Key))).ToList()
                t.Values(f.Key) = If(dates.Count = 0, Nothing, CObj(If(SummaryCalc = PjSummaryCalc.pjCalcRollupMax, dates.Max(), dates.Min())))
            Next
        End Sub

        Private ReadOnly Formulas As New Dictionary(Of String, String)

        Public Sub CustomFieldSetFormula(FieldID As Object, Formula As String)
            Formulas(Fields.ById(CInt(FieldID)).Key) = Formula
        End Sub

        ' ---- filters, rows and selection ----

        Public Function FilterEdit(Name As String, TaskFilter As Boolean, Optional Create As Boolean = False, Optional OverwriteExisting As Boolean = False,
                                   Optional Parenthesis As Boolean = False, Optional FieldName As String = "", Optional NewFieldName As String = "",
                                   Optional Test As String = "", Optional Value As Object = "", Optional Operation As String = "And",
                                   Optional ShowInMenu As Boolean = False, Optional ShowSummaryTasks As Boolean = False) As Boolean
            Dim f As FilterDef = Nothing
            If Create Then
                If Filters.ContainsKey(Name) AndAlso Not OverwriteExisting Then Throw New COMException("The filter exists.")
                f = New FilterDef
                Filters(Name) = f
            ElseIf Not Filters.TryGetValue(Name, f) Then
                Throw New COMException("No filter named " & Name)
            End If
            f.ShowSummaryTasks = ShowSummaryTasks
            ' Without Create, a FieldName that no row tests yet appends a row for it.
            Dim row As FilterRow = If(Create OrElse FieldName = "", Nothing,
                f.Rows.LastOrDefault(Function(r) String.Equals(r.Field, FieldName, StringComparison.OrdinalIgnoreCase)))
            If row Is Nothing Then
                row = New FilterRow With {.Field = If(Create OrElse NewFieldName = "", FieldName, NewFieldName)}
                f.Rows.Add(row)
            ElseIf NewFieldName <> "" Then
                row.Field = NewFieldName
            End If
            FieldNameToFieldConstant(row.Field)
            row.Test = Test
            row.Value = Value
            row.Operation = If(Operation = "", "And", Operation)
            row.Parenthesis = Parenthesis
            Return True
        End Function

        Public Function FilterApply(Name As String, Optional Highlight As Boolean = False) As Boolean
            ' Highlight is ignored in this stub, so non-matching rows are always hidden, unlike
            ' Project, where True keeps every row and highlights the matching ones.
            If Not String.Equals(Name, "All Tasks", StringComparison.OrdinalIgnoreCase) AndAlso Not Filters.ContainsKey(Name) Then
                Throw New COMException("No filter named " & Name)
            End If
            ActiveProject.CurrentFilter = Name
            Selected = New List(Of Task)
            ActiveRow = 0
            Return True
        End Function

        Private Function FieldOf(name As String) As FieldDef
            Return Fields.ById(FieldNameToFieldConstant(name))
        End Function

        Private Function Matches(t As Task, r As FilterRow) As Boolean
            Dim f = FieldOf(r.Field)
            Dim test = r.Test.ToLowerInvariant()
            Dim text = t.Text(f)
            Dim v = r.Value
            Dim cmp As Integer
            If f.Kind = FieldKind.DateTime AndAlso Not Fields.IsNA(v) AndAlso IsDate(v) Then
                Dim actual = t.Value(f)
                If Fields.IsNA(actual) Then Return test.Contains("not")
                cmp = CDate(actual).CompareTo(CDate(v))
            ElseIf f.Kind = FieldKind.Number AndAlso IsNumeric(v) AndAlso f.Key <> "ConstraintType" Then
                cmp = CDbl(t.Value(f)).CompareTo(CDbl(v))
            ElseIf f.Kind = FieldKind.Duration AndAlso CStr(v) <> "" AndAlso Not test.Contains("contain") Then
                cmp = CDbl(t.Value(f)).CompareTo(Fields.ParseDuration(v, ActiveProject.HoursPerDay * 60))
            Else
                Dim s = If(TypeOf v Is Date, Fields.FormatDate(v, DefaultDateFormat), CStr(v))
                If test.Contains("contain") Then
                    Dim has = text.IndexOf(s, StringComparison.OrdinalIgnoreCase) >= 0
                    Return If(test.Contains("not"), Not has, has)
                End If
                cmp = String.Compare(text, s, StringComparison.OrdinalIgnoreCase)
            End If
            Select Case test
                Case "equals" : Return cmp = 0
                Case "does not equal" : Return cmp <> 0
                Case "is greater than" : Return cmp > 0
                Case "is less than" : Return cmp < 0
                Case "is greater than or equal to" : Return cmp >= 0
                Case "is less than or equal to" : Return cmp <= 0
            End Select
            Throw New COMException("The filter test is not valid: " & r.Test)
        End Function

        ''' <summary>Rows joined by And bind before Or; a row with Parenthesis starts a group, and groups join the same way.</summary>
        Private Shared Function Combine(items As List(Of Tuple(Of String, Boolean))) As Boolean
            Dim result = False, term = True, first = True
            For Each it In items
                If first Then
                    term = it.Item2
                    first = False
                ElseIf String.Equals(it.Item1, "Or", StringComparison.OrdinalIgnoreCase) Then
                    result = result OrElse term
                    term = it.Item2
                Else
                    term = term AndAlso it.Item2
                End If
            Next
            Return result OrElse term
        End Function

        Private Function Passes(t As Task, f As FilterDef) As Boolean
            Dim groups As New List(Of Tuple(Of String, Boolean))
            Dim current As List(Of Tuple(Of String, Boolean)) = Nothing
            Dim groupOp = "And"
            For Each r In f.Rows
                If r.Parenthesis OrElse current Is Nothing Then
                    If current IsNot Nothing Then groups.Add(Tuple.Create(groupOp, Combine(current)))
                    current = New List(Of Tuple(Of String, Boolean))
                    groupOp = r.Operation
                    current.Add(Tuple.Create("And", Matches(t, r)))
                Else
                    current.Add(Tuple.Create(r.Operation, Matches(t, r)))
                End If
            Next
            If current IsNot Nothing Then groups.Add(Tuple.Create(groupOp, Combine(current)))
            Return groups.Count = 0 OrElse Combine(groups)
        End Function

        ''' <summary>The rows of the task sheet: the sorted tasks the current filter shows.</summary>
        Friend Function VisibleTasks() As List(Of Task)
            Dim all = ActiveProject.AllTasks
            Dim f As FilterDef = Nothing
            Dim shown As List(Of Task)
            If Filters.TryGetValue(ActiveProject.CurrentFilter, f) Then
                Dim hits = New HashSet(Of Task)(all.Where(Function(t) Passes(t, f)))
                If f.ShowSummaryTasks Then
                    For Each t In hits.ToList()
                        Dim p = t.OutlineParent
                        While p IsNot Nothing AndAlso p IsNot ActiveProject.ProjectSummaryTask
                            hits.Add(p)
                            p = p.OutlineParent
                        End While
                    Next
                End If
                shown = all.Where(Function(t) hits.Contains(t)).ToList()
            Else
                shown = all.ToList()
            End If
            If Not String.Equals(SortKey, "ID", StringComparison.OrdinalIgnoreCase) OrElse Not SortAscending Then
                Dim key = FieldOf(SortKey)
                Dim keyed = shown.Select(Function(t) New With {.T = t, .V = t.Value(key)}).ToList()
                Dim ordered = keyed.OrderBy(Function(x) If(Fields.IsNA(x.V), 1, 0)).ThenBy(Function(x) If(Fields.IsNA(x.V), Nothing, x.V))
                shown = ordered.Select(Function(x) x.T).ToList()
                If Not SortAscending Then shown.Reverse()
            End If
            Return shown
        End Function

        Public Function Sort(Optional Key1 As String = "ID", Optional Ascending1 As Boolean = True, Optional Renumber As Boolean = False) As Boolean
            ' Renumber is ignored in this stub, whereas Project renumbers task IDs in the new
            ' order when it is True.
            SortKey = Key1
            SortAscending = Ascending1
            Return True
        End Function

        Public Function OutlineShowAllTasks() As Boolean
            ' This does nothing in this stub, whose VisibleTasks never hides subtasks under a
            ' collapsed summary, unlike Project, which expands every outline level.
            Return True
        End Function

        Public Function SelectSheet() As Boolean
            Selected = VisibleTasks()
            ActiveRow = 0
            Return True
        End Function

        Public Function SelectBeginning() As Boolean
            Return SelectRow(1, False)
        End Function

        ''' <summary>Selects a row of the sheet: from 1 when RowRelative is False, else relative to the active row.</summary>
        Public Function SelectRow(Optional Row As Integer = 0, Optional RowRelative As Boolean = True) As Boolean
            Dim rows = VisibleTasks()
            Dim i = If(RowRelative, ActiveRow + Row, Row - 1)
            If rows.Count = 0 Then
                Selected = New List(Of Task)
                Return True
            End If
            If i < 0 OrElse i >= rows.Count Then Throw New COMException("The row is not valid.")
            ActiveRow = i
            Selected = New List(Of Task) From {rows(i)}
            Return True
        End Function

        Public Function SelectTaskField(Row As Integer, Column As String, Optional RowRelative As Boolean = True) As Boolean
            SelectedColumn = Column
            Return SelectRow(Row, RowRelative)
        End Function

        Public Function SelectTaskColumn(Optional Column As String = "Name") As Boolean
            SelectedColumn = Column
            Return SelectSheet()
        End Function

        Public ReadOnly Property ActiveSelection As Selection
            Get
                Return New Selection(Selected.ToList())
            End Get
        End Property

        Public ReadOnly Property ActiveCell As Cell
            Get
                Dim t = If(Selected.Count > 0, Selected(0), Nothing)
                Return New Cell With {.Task = t}
            End Get
        End Property

        ''' <summary>Searches the visible rows below the active row (or above when Next is False) and selects the first hit.</summary>
        Public Function Find(Field As String, Test As String, Value As Object, Optional [Next] As Boolean = True, Optional MatchCase As Boolean = False) As Boolean
            Dim rows = VisibleTasks()
            ' MatchCase is ignored because Matches always compares text without regard to case,
            ' whereas Project honours MatchCase True.
            Dim r As New FilterRow With {.Field = Field, .Test = Test, .Value = Value}
            Dim order = Enumerable.Range(0, rows.Count)
            order = If([Next], order.Where(Function(i) i >= ActiveRow), order.Where(Function(i) i <= ActiveRow).Reverse())
            For Each i In order
                If Matches(rows(i), r) Then
                    ActiveRow = i
                    Selected = New List(Of Task) From {rows(i)}
                    Return True
                End If
            Next
            Return False
        End Function

        Public Function SetTaskField(Field As String, Value As String, Optional AllSelectedTasks As Boolean = True) As Boolean
            Dim id = FieldNameToFieldConstant(Field)
            ' AllSelectedTasks is ignored, so every selected task is changed, whereas Project
            ' changes only the active cell's task when it is False.
            For Each t In Selected
                t.SetField(id, Value)
            Next
            Return True
        End Function

        Public Function CalculateProject() As Boolean
            ActiveProject.Calculate()
            Return True
        End Function

        Public Function ViewApply(Name As String) As Boolean
            ActiveProject.CurrentView = Name
            Return True
        End Function

        Public Function TableApply(Name As String) As Boolean
            ActiveProject.CurrentTable = Name
            Return True
        End Function

        Public Function TableEdit(Name As String, TaskTable As Boolean, Optional Create As Boolean = False, Optional OverwriteExisting As Boolean = False,
                                  Optional FieldName As String = "", Optional NewFieldName As String = "", Optional Title As String = "",
                                  Optional Width As Integer = 10, Optional Align As Integer = 0, Optional ShowInMenu As Boolean = False,
                                  Optional LockFirstColumn As Boolean = True, Optional DateFormat As Integer = -1, Optional RowHeight As Integer = 1,
                                  Optional AlignTitle As Integer = 0) As Boolean
            ' This does nothing in this stub, whereas Project creates or changes the named table.
            Return True
        End Function

        Public Function WindowActivate(Optional WindowName As String = "", Optional DialogID As Integer = 0, Optional TopPane As Boolean = True) As Boolean
            ' This does nothing in this stub, whereas Project activates the named window.
            Return True
        End Function

        Public Function OptionsViewEx(Optional DateFormat As Integer = -1) As Boolean
            If DateFormat >= 0 Then DefaultDateFormat = DateFormat
            Return True
        End Function

        ' ---- dates and durations ----

        Public Function DateFormat([Date] As Object, Optional Format As Integer = -1) As String
            Return Fields.FormatDate([Date], If(Format < 0, DefaultDateFormat, Format))
        End Function

        Public Function DurationFormat(Duration As Object, Optional Units As PjFormatUnit = PjFormatUnit.pjDay) As String
            Dim name = Units.ToString().Replace("Estimated", "").Replace("pjElapsed", "").Replace("pj", "").Replace("Unit", "").TrimEnd("s"c)
            Dim elapsed = Units.ToString().StartsWith("pjElapsed")
            Dim perDay = If(elapsed, 1440, ActiveProject.HoursPerDay * 60)
            Dim perUnit As Double
            Select Case name
                Case "Minute" : perUnit = 1
                Case "Hour" : perUnit = 60
                ' Working weeks and months are fixed here at 5 and 20 days, whereas Project takes
                ' them from the schedule's minutes per week and days per month.
                Case "Week" : perUnit = perDay * If(elapsed, 7, 5)
                Case "Month" : perUnit = perDay * If(elapsed, 30, 20)
                Case Else : perUnit = perDay
            End Select
            Return Fields.FormatDuration(CDbl(Duration), perUnit, If(elapsed, "e", "") & name.ToLowerInvariant())
        End Function

        Private Function CalendarOf(c As Object) As Calendar
            If c Is Nothing Then Return ActiveProject.Calendar
            If TypeOf c Is Calendar Then Return CType(c, Calendar)
            Return ActiveProject.BaseCalendars(CStr(c))
        End Function

        Public Function DateAdd(StartDate As Object, Duration As Object, Optional Calendar As Object = Nothing) As Date
            Return CalendarOf(Calendar).AddWorking(CDate(StartDate), Fields.ParseDuration(Duration, ActiveProject.HoursPerDay * 60))
        End Function

        Public Function DateSubtract(FinishDate As Object, Duration As Object, Optional Calendar As Object = Nothing) As Date
            Return CalendarOf(Calendar).AddWorking(CDate(FinishDate), -Fields.ParseDuration(Duration, ActiveProject.HoursPerDay * 60))
        End Function

        Public Function DateDifference(StartDate As Object, FinishDate As Object, Optional Calendar As Object = Nothing) As Integer
            Return CInt(CalendarOf(Calendar).WorkingBetween(CDate(StartDate), CDate(FinishDate)))
        End Function
    End Class

    Partial Public Class Application
        Inherits _MSProject
    End Class

End Namespace
