' Stand-in for Microsoft Project's object model (Microsoft.Office.Interop.MSProject): the task fields a
' schedule file may hold, their display names ("Actual Finish"), keys ("ActualFinish"), kinds and field
' constants, and the text Project shows for a value of each kind.

Namespace Microsoft.Office.Interop.MSProject

    Friend Enum FieldKind
        Text
        Number
        Flag
        DateTime
        Duration
        Computed
    End Enum

    Friend Class FieldDef
        Public Name As String
        Public Key As String
        Public Kind As FieldKind
        Public Id As Integer
    End Class

    Friend Module Fields
        Public Const TaskBase As Integer = 188743680
        Public Const ProjectBase As Integer = 205520896
        Public ReadOnly All As New List(Of FieldDef)

        Sub New()
            Dim builtIn = {
                "ID|ID|N", "Unique ID|UniqueID|N", "Name|Name|T", "Summary|Summary|C", "Milestone|Milestone|F",
                "Active|Active|F", "Critical|Critical|F", "Outline Level|OutlineLevel|C", "Outline Number|OutlineNumber|C",
                "WBS|WBS|T", "Start|Start|D", "Finish|Finish|D", "Duration|Duration|U", "Remaining Duration|RemainingDuration|U",
                "Actual Start|ActualStart|D", "Actual Finish|ActualFinish|D", "Baseline Start|BaselineStart|D",
                "Baseline Finish|BaselineFinish|D", "Baseline Duration|BaselineDuration|U", "% Complete|PercentComplete|N",
                "Physical % Complete|PhysicalPercentComplete|N", "Constraint Type|ConstraintType|N",
                "Constraint Date|ConstraintDate|D", "Deadline|Deadline|D", "Total Slack|TotalSlack|U", "Free Slack|FreeSlack|U",
                "Early Start|EarlyStart|D", "Early Finish|EarlyFinish|D", "Late Start|LateStart|D", "Late Finish|LateFinish|D",
                "Start Variance|StartVariance|U", "Finish Variance|FinishVariance|U", "Predecessors|Predecessors|C",
                "Successors|Successors|C", "Unique ID Predecessors|UniqueIDPredecessors|C",
                "Unique ID Successors|UniqueIDSuccessors|C", "Resource Names|ResourceNames|T", "Task Calendar|Calendar|T",
                "Type|Type|N", "Task Mode|TaskMode|T", "Effort Driven|EffortDriven|F", "Linked Fields|LinkedFields|F",
                "Notes|Notes|T", "Project|Project|T"}
            For Each s In builtIn
                Dim p = s.Split("|"c)
                Add(p(0), p(1), "TNFDUC".IndexOf(p(2)))
            Next
            For Each custom In {"Text|30|T", "Number|20|N", "Flag|20|F", "Date|10|D", "Start|10|D", "Finish|10|D",
                                "Duration|10|U", "Cost|10|N", "Outline Code|10|T"}
                Dim p = custom.Split("|"c)
                For i = 1 To CInt(p(1))
                    Add(p(0) & i, p(0).Replace(" ", "") & i, "TNFDUC".IndexOf(p(2)))
                Next
            Next
        End Sub

        Private Sub Add(name As String, key As String, kind As Integer)
            ' Ids follow list order from TaskBase, so they do not match Project's field constants.
            ' For example, Name gets 188743682 here, while PjField.pjTaskName, as in Project, is
            ' 188743694, and ById of that value returns Actual Start, the fifteenth entry.
            All.Add(New FieldDef With {.Name = name, .Key = key, .Kind = CType(kind, FieldKind), .Id = TaskBase + All.Count})
        End Sub

        ''' <summary>The field of a display name or key, Nothing when there is none.</summary>
        Public Function Find(name As String) As FieldDef
            Dim n = If(name, "").Trim()
            Return All.FirstOrDefault(Function(f) String.Equals(f.Name, n, StringComparison.OrdinalIgnoreCase) OrElse
                                                   String.Equals(f.Key, n, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function ById(id As Integer) As FieldDef
            Dim i = If(id >= ProjectBase, id - ProjectBase, id - TaskBase)
            If i < 0 OrElse i >= All.Count Then Throw New COMException("The field constant is not valid.")
            Return All(i)
        End Function

        Public Function IsNA(v As Object) As Boolean
            Return v Is Nothing OrElse (TypeOf v Is String AndAlso (CStr(v) = "" OrElse CStr(v) = "NA"))
        End Function

        Public Function FormatDate(v As Object, fmt As Integer) As String
            If IsNA(v) Then Return "NA"
            Dim d = CDate(v)
            Dim pattern As String
            Select Case fmt
                Case 0 : pattern = "M/d/yy h:mm tt"
                Case 20 : pattern = "MM/dd/yyyy"
                Case 2 : pattern = "MMMM d, yyyy h:mm tt"
                Case 3 : pattern = "MMMM d, yyyy"
                Case Else : pattern = "M/d/yy"
            End Select
            ' Dates use fixed patterns in the invariant culture, so month names are always English
            ' and unknown codes fall back to M/d/yy, whereas Project follows the user's date
            ' format and regional settings.
            Return d.ToString(pattern, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Minutes as Project shows a duration in a unit: "5 days", "1 day", "0.5 hours", "3 edays".</summary>
        Public Function FormatDuration(minutes As Double, minutesPerUnit As Double, Optional unit As String = "day") As String
            Dim n = Math.Round(minutes / minutesPerUnit, 2)
            Return n.ToString(CultureInfo.InvariantCulture) & " " & unit & If(n = 1, "", "s")
        End Function

        ''' <summary>A duration in the unit it was entered in, as Project shows it: "40h" as "40 hours", "2w" as "2 weeks", else in days.</summary>
        Public Function FormatEntered(minutes As Double, entered As Object, minutesPerDay As Double) As String
            Dim m = Text.RegularExpressions.Regex.Match(If(TypeOf entered Is String, CStr(entered), "").Trim().ToLowerInvariant(), "^-?[0-9.]+\s*(e?)(h|w|mo)")
            If Not m.Success Then Return FormatDuration(minutes, minutesPerDay)
            Dim e = m.Groups(1).Value, perDay = If(e = "e", 1440, minutesPerDay)
            Select Case m.Groups(2).Value
                Case "h" : Return FormatDuration(minutes, 60, e & "hour")
                Case "w" : Return FormatDuration(minutes, perDay * If(e = "e", 7, 5), e & "week")
            End Select
            Return FormatDuration(minutes, perDay * If(e = "e", 30, 20), e & "month")
        End Function

        ''' <summary>Parses "5d", "5 days", "40h", "2w", "3 edays", "1mo" or a plain number of days into minutes.</summary>
        Public Function ParseDuration(v As Object, minutesPerDay As Double) As Double
            If v Is Nothing Then Return 0
            If TypeOf v Is Integer OrElse TypeOf v Is Long OrElse TypeOf v Is Double OrElse TypeOf v Is Decimal OrElse TypeOf v Is Single Then Return CDbl(v)
            Dim s = CStr(v).Trim().ToLowerInvariant().TrimStart("+"c)
            Dim m = Text.RegularExpressions.Regex.Match(s, "^(-?[0-9.]+)\s*(e?)([a-z]*)\??$")
            If Not m.Success Then Throw New COMException("The duration is not valid: " & s)
            Dim n = Double.Parse(m.Groups(1).Value, CultureInfo.InvariantCulture)
            Dim u = m.Groups(3).Value
            Dim elapsed = m.Groups(2).Value = "e"
            If u.StartsWith("mo") Then Return n * If(elapsed, 30 * 1440, 20 * minutesPerDay)
            If u.StartsWith("m") Then Return n
            If u.StartsWith("h") Then Return n * 60
            If u.StartsWith("w") Then Return n * If(elapsed, 7 * 1440, 5 * minutesPerDay)
            Return n * If(elapsed, 1440, minutesPerDay)
        End Function
    End Module

End Namespace
