' Stand-in for Microsoft Project's object model (Microsoft.Office.Interop.MSProject): tasks, their fields,
' outline structure and dependencies. Values come from the schedule file; nothing is rescheduled.
Namespace Microsoft.Office.Interop.MSProject

    Partial Public Class TaskDependency
        Public Property From As Task
        Public Property [To] As Task
        Public Property Type As PjTaskLinkType = PjTaskLinkType.pjFinishToStart
        ''' <summary>Lag in minutes.</summary>
        Public Property Lag As Object = 0
        Public Property LagType As PjFormatUnit = PjFormatUnit.pjDay

        Friend Function Text(useUniqueID As Boolean, other As Task) As String
            Dim s = CStr(If(useUniqueID, other.UniqueID, other.ID))
            Dim code = {"FF", "FS", "SF", "SS"}(Type)
            Dim lagMin = CDbl(Lag)
            If code <> "FS" OrElse lagMin <> 0 Then s &= code
            If lagMin <> 0 Then
                Dim perDay = other.Parent.HoursPerDay * 60
                Dim elapsed = LagType.ToString().StartsWith("pjElapsed")
                ' The lag is always written in days, or elapsed days when LagType is elapsed,
                ' whatever unit LagType names, while Project writes the lag in the unit it was
                ' entered in, such as 4h.
                s &= If(lagMin > 0, "+", "") & Fields.FormatDuration(lagMin, If(elapsed, 1440, perDay), If(elapsed, "eday", "day"))
            End If
            Return s
        End Function
    End Class

    Partial Public Class TaskDependencies
        Implements IEnumerable

        Friend ReadOnly List As New List(Of TaskDependency)

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As TaskDependency
            Get
                Return List(index - 1)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    ''' <summary>A list of tasks, by position (from 1); the ActiveProject's holds them all.</summary>
    Partial Public Class Tasks
        Implements IEnumerable

        Friend ReadOnly List As New List(Of Task)

        Friend Sub New(items As IEnumerable(Of Task))
            List.AddRange(items)
        End Sub

        Default Public ReadOnly Property Item(index As Object) As Task
            Get
                Return List(CInt(index) - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public ReadOnly Property UniqueID(id As Object) As Task
            Get
                Dim t = List.FirstOrDefault(Function(x) x.UniqueID = CLng(id))
                If t Is Nothing Then Throw New COMException("The argument value is not valid.")
                Return t
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Partial Public Class Task
        Friend ReadOnly Values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Friend ReadOnly Links As New List(Of TaskDependency)

        Friend Sub New(project As Project)
            Parent = project
        End Sub

        Public ReadOnly Property Parent As Project

        ' The fields the schedule file or a job gave this task, for the host's grid.
        Public ReadOnly Property FieldNames As IEnumerable(Of String)
            Get
                Return Values.Keys.Select(Function(k) Fields.Find(k).Name)
            End Get
        End Property

        Friend Function Raw(key As String) As Object
            Dim v As Object = Nothing
            Values.TryGetValue(key, v)
            Return v
        End Function

        Private Function DateOrNA(key As String) As Object
            Dim v = Raw(key)
            If Fields.IsNA(v) Then Return "NA"
            Return CDate(v)
        End Function

        Private Function Minutes(key As String) As Object
            Return Fields.ParseDuration(If(Raw(key), 0), Parent.HoursPerDay * 60)
        End Function

        Private Function Flag(key As String, Optional dflt As Boolean = False) As Boolean
            Dim v = Raw(key)
            If v Is Nothing OrElse CStr(v) = "" Then Return dflt
            If TypeOf v Is Boolean Then Return CBool(v)
            Return String.Equals(CStr(v), "Yes", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(CStr(v), "True", StringComparison.OrdinalIgnoreCase)
        End Function

        Public ReadOnly Property ID As Integer
            Get
                Return Parent.AllTasks.IndexOf(Me) + 1
            End Get
        End Property
        Public ReadOnly Property UniqueID As Integer
            Get
                Return CInt(If(Raw("UniqueID"), ID))
            End Get
        End Property
        Public Property Name As String
            Get
                Return CStr(If(Raw("Name"), ""))
            End Get
            Set(value As String)
                Values("Name") = value
            End Set
        End Property
        Public ReadOnly Property OutlineLevel As Integer
            Get
                Return CInt(If(Raw("OutlineLevel"), 1))
            End Get
        End Property
        Public ReadOnly Property Summary As Boolean
            Get
                Dim i = Parent.AllTasks.IndexOf(Me)
                Return i + 1 < Parent.AllTasks.Count AndAlso Parent.AllTasks(i + 1).OutlineLevel > OutlineLevel
            End Get
        End Property
        Public ReadOnly Property OutlineParent As Task
            Get
                For i = Parent.AllTasks.IndexOf(Me) - 1 To 0 Step -1
                    If Parent.AllTasks(i).OutlineLevel < OutlineLevel Then Return Parent.AllTasks(i)
                Next
                Return Parent.ProjectSummaryTask
            End Get
        End Property
        Public ReadOnly Property OutlineNumber As String
            Get
                Dim n = 0
                For i = Parent.AllTasks.IndexOf(Me) To 0 Step -1
                    Dim t = Parent.AllTasks(i)
                    If t.OutlineLevel < OutlineLevel Then Return t.OutlineNumber & "." & n
                    If t.OutlineLevel = OutlineLevel Then n += 1
                Next
                Return CStr(n)
            End Get
        End Property
        Public ReadOnly Property Milestone As Boolean
            Get
                Return If(Raw("Milestone") Is Nothing, CDbl(Duration) = 0, Flag("Milestone"))
            End Get
        End Property
        Public Property Active As Boolean
            Get
                Return Flag("Active", True)
            End Get
            Set(value As Boolean)
                Values("Active") = value
            End Set
        End Property
        ''' <summary>
        ''' Critical is only what the schedule file or a job stored, while Project works it out from
        ''' slack whenever it schedules.
        ''' </summary>
        Public ReadOnly Property Critical As Boolean
            Get
                Return Flag("Critical")
            End Get
        End Property
        Public ReadOnly Property LinkedFields As Boolean
            Get
                Return Flag("LinkedFields")
            End Get
        End Property
        ''' <summary>
        ''' Setting Start or Finish here only stores the value, while Project also moves the other
        ''' date to keep the duration and gives an auto-scheduled task a date constraint.
        ''' </summary>
        Public Property Start As Object
            Get
                Return DateOrNA("Start")
            End Get
            Set(value As Object)
                Values("Start") = value
            End Set
        End Property
        Public Property Finish As Object
            Get
                Return DateOrNA("Finish")
            End Get
            Set(value As Object)
                Values("Finish") = value
            End Set
        End Property
        Public Property ActualStart As Object
            Get
                Return DateOrNA("ActualStart")
            End Get
            Set(value As Object)
                Values("ActualStart") = value
            End Set
        End Property
        Public Property ActualFinish As Object
            Get
                Return DateOrNA("ActualFinish")
            End Get
            Set(value As Object)
                Values("ActualFinish") = value
            End Set
        End Property
        Public ReadOnly Property BaselineStart As Object
            Get
                Return DateOrNA("BaselineStart")
            End Get
        End Property
        Public ReadOnly Property BaselineFinish As Object
            Get
                Return DateOrNA("BaselineFinish")
            End Get
        End Property
        Public ReadOnly Property EarlyStart As Object
            Get
                Return DateOrNA("EarlyStart")
            End Get
        End Property
        Public ReadOnly Property EarlyFinish As Object
            Get
                Return DateOrNA("EarlyFinish")
            End Get
        End Property
        Public ReadOnly Property LateStart As Object
            Get
                Return DateOrNA("LateStart")
            End Get
        End Property
        Public ReadOnly Property LateFinish As Object
            Get
                Return DateOrNA("LateFinish")
            End Get
        End Property
        Public Property ConstraintDate As Object
            Get
                Return DateOrNA("ConstraintDate")
            End Get
            Set(value As Object)
                Values("ConstraintDate") = value
            End Set
        End Property
        Public Property ConstraintType As Object
            Get
                Return CInt(If(Raw("ConstraintType"), 0))
            End Get
            Set(value As Object)
                Values("ConstraintType") = If(IsNumeric(value), CInt(value), Array.IndexOf(ConstraintNames, CStr(value)))
            End Set
        End Property
        Public Property Deadline As Object
            Get
                Return DateOrNA("Deadline")
            End Get
            Set(value As Object)
                Values("Deadline") = If(Fields.IsNA(value), Nothing, value)
            End Set
        End Property
        ' The position in the project (the project summary task is 0).
        Public ReadOnly Property Index As Integer
            Get
                Return ID
            End Get
        End Property
        Public ReadOnly Property BaselineStartText As String
            Get
                Return Text(Fields.Find("BaselineStart"))
            End Get
        End Property
        Public ReadOnly Property BaselineFinishText As String
            Get
                Return Text(Fields.Find("BaselineFinish"))
            End Get
        End Property
        Public ReadOnly Property BaselineDurationText As String
            Get
                Return Text(Fields.Find("BaselineDuration"))
            End Get
        End Property
        Public Property Duration As Object
            Get
                Return Minutes("Duration")
            End Get
            Set(value As Object)
                Values("Duration") = value
            End Set
        End Property
        Public ReadOnly Property RemainingDuration As Object
            Get
                Return Minutes("RemainingDuration")
            End Get
        End Property
        Public ReadOnly Property BaselineDuration As Object
            Get
                Return Minutes("BaselineDuration")
            End Get
        End Property
        ''' <summary>
        ''' Slack, variances and the early and late dates are only what the schedule file or a job
        ''' stored, while Project computes them when it schedules.
        ''' </summary>
        Public ReadOnly Property TotalSlack As Object
            Get
                Return Minutes("TotalSlack")
            End Get
        End Property
        Public ReadOnly Property FreeSlack As Object
            Get
                Return Minutes("FreeSlack")
            End Get
        End Property
        Public ReadOnly Property StartVariance As Object
            Get
                Return Minutes("StartVariance")
            End Get
        End Property
        Public ReadOnly Property FinishVariance As Object
            Get
                Return Minutes("FinishVariance")
            End Get
        End Property
        Public Property PercentComplete As Object
            Get
                Return CInt(If(Raw("PercentComplete"), 0))
            End Get
            Set(value As Object)
                Values("PercentComplete") = value
            End Set
        End Property
        Public Property PhysicalPercentComplete As Object
            Get
                Return CInt(If(Raw("PhysicalPercentComplete"), 0))
            End Get
            Set(value As Object)
                Values("PhysicalPercentComplete") = value
            End Set
        End Property
        Public ReadOnly Property Type As Integer
            Get
                Return CInt(If(Raw("Type"), 0))
            End Get
        End Property
        ''' <summary>The task calendar's name, "None" when the task uses the project calendar.</summary>
        Public ReadOnly Property Calendar As String
            Get
                Dim c = CStr(If(Raw("Calendar"), ""))
                Return If(c = "", "None", c)
            End Get
        End Property
        ''' <summary>
        ''' Always an empty collection here, so Count is 0, while Project gives a task that is not
        ''' split one part.
        ''' </summary>
        Public ReadOnly Property SplitParts As Object
            Get
                Return New TaskDependencies()
            End Get
        End Property

        Public ReadOnly Property TaskDependencies As TaskDependencies
            Get
                Dim d As New TaskDependencies
                d.List.AddRange(Links)
                Return d
            End Get
        End Property
        Public ReadOnly Property SuccessorTasks As Tasks
            Get
                Return New Tasks(Links.Where(Function(l) l.From Is Me).Select(Function(l) l.To))
            End Get
        End Property
        Public ReadOnly Property Predecessors As String
            Get
                Return String.Join(",", Links.Where(Function(l) l.To Is Me).Select(Function(l) l.Text(False, l.From)))
            End Get
        End Property
        Public ReadOnly Property Successors As String
            Get
                Return String.Join(",", Links.Where(Function(l) l.From Is Me).Select(Function(l) l.Text(False, l.To)))
            End Get
        End Property
        Public ReadOnly Property UniqueIDPredecessors As String
            Get
                Return String.Join(",", Links.Where(Function(l) l.To Is Me).Select(Function(l) l.Text(True, l.From)))
            End Get
        End Property
        Public ReadOnly Property UniqueIDSuccessors As String
            Get
                Return String.Join(",", Links.Where(Function(l) l.From Is Me).Select(Function(l) l.Text(True, l.To)))
            End Get
        End Property

        ''' <summary>The field's value as Project holds it (dates as Date or "NA", durations in minutes).</summary>
        Friend Function Value(f As FieldDef) As Object
            Dim p = GetType(Task).GetProperty(f.Key)
            If p IsNot Nothing Then Return p.GetValue(Me, Nothing)
            Select Case f.Kind
                Case FieldKind.DateTime : Return DateOrNA(f.Key)
                Case FieldKind.Duration : Return Minutes(f.Key)
                Case FieldKind.Flag : Return Flag(f.Key)
                Case FieldKind.Number : Return CDbl(If(Raw(f.Key), 0))
                Case Else : Return CStr(If(Raw(f.Key), ""))
            End Select
        End Function

        ''' <summary>The field's value as text, the way Project shows it in a cell.</summary>
        Friend Function Text(f As FieldDef) As String
            Dim v = Value(f)
            Select Case f.Kind
                Case FieldKind.DateTime : Return Fields.FormatDate(v, Parent.Application.DefaultDateFormat)
                Case FieldKind.Duration : Return Fields.FormatEntered(CDbl(v), Raw(f.Key), Parent.HoursPerDay * 60)
                Case FieldKind.Flag : Return If(CBool(v), "Yes", "No")
            End Select
            If TypeOf v Is Boolean Then Return If(CBool(v), "Yes", "No")
            If f.Key = "ConstraintType" Then Return ConstraintNames(CInt(v))
            If TypeOf v Is Double Then Return CDbl(v).ToString(Globalization.CultureInfo.InvariantCulture)
            Return CStr(v)
        End Function

        Public Function GetField(FieldID As Object) As String
            Return Text(Fields.ById(CInt(FieldID)))
        End Function

        Public Sub SetField(FieldID As Object, Value As String)
            Dim f = Fields.ById(CInt(FieldID))
            If f.Kind = FieldKind.Computed OrElse f.Key = "ID" OrElse f.Key = "UniqueID" Then
                Throw New COMException("The field " & f.Name & " cannot be edited.")
            End If
            If f.Key = "ConstraintType" Then
                ConstraintType = Value
                Return
            End If
            Select Case f.Kind
                Case FieldKind.DateTime
                    If Fields.IsNA(Value) Then
                        Values(f.Key) = Nothing
                    ElseIf IsDate(Value) Then
                        Values(f.Key) = CDate(Value)
                    Else
                        Throw New COMException("The date is not valid: " & Value)
                    End If
                Case FieldKind.Duration
                    Values(f.Key) = Fields.ParseDuration(Value, Parent.HoursPerDay * 60)
                Case FieldKind.Number
                    If Not IsNumeric(Value) Then Throw New COMException("The number is not valid: " & Value)
                    Values(f.Key) = CDbl(Value)
                Case FieldKind.Flag
                    Values(f.Key) = String.Equals(Value, "Yes", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(Value, "True", StringComparison.OrdinalIgnoreCase)
                Case Else
                    If Parent.Application.HasValueList(f) AndAlso Value <> "" AndAlso Not Parent.Application.InValueList(f, Value) Then
                        Throw New COMException("The value is not in the field's value list.")
                    End If
                    Values(f.Key) = Value
            End Select
        End Sub
    End Class

End Namespace
