' Stand-in for Microsoft Project's object model (Microsoft.Office.Interop.MSProject): base calendars with
' their weekly working times, exception days and the working-time arithmetic built on them.
Namespace Microsoft.Office.Interop.MSProject

    Partial Public Class Shift
        ''' <summary>A time of day, or "" when the shift is unused.</summary>
        Public Property Start As Object = ""
        Public Property Finish As Object = ""
    End Class

    ''' <summary>Working times of one day: up to five shifts.</summary>
    Partial Public Class DayTimes
        Friend ReadOnly Shifts As New List(Of TimeSpan())

        ''' <summary>
        ''' Working is read-only here and only reports whether the day has shifts, whereas in
        ''' Project WeekDay.Working and Period.Working can be set to make a day working or
        ''' nonworking.
        ''' </summary>
        Public ReadOnly Property Working As Boolean
            Get
                Return Shifts.Count > 0
            End Get
        End Property

        Private Function ShiftAt(i As Integer) As Shift
            If i >= Shifts.Count Then Return New Shift
            Dim d = Date.MinValue.AddYears(1899)
            ' Each read builds a new Shift, so setting Shift1.Start or Finish changes nothing in
            ' this stub, whereas in Project setting a shift's times changes the calendar.
            Return New Shift With {.Start = d.Add(Shifts(i)(0)), .Finish = d.Add(Shifts(i)(1))}
        End Function

        Public ReadOnly Property Shift1 As Shift
            Get
                Return ShiftAt(0)
            End Get
        End Property
        Public ReadOnly Property Shift2 As Shift
            Get
                Return ShiftAt(1)
            End Get
        End Property
        Public ReadOnly Property Shift3 As Shift
            Get
                Return ShiftAt(2)
            End Get
        End Property
        Public ReadOnly Property Shift4 As Shift
            Get
                Return ShiftAt(3)
            End Get
        End Property
        Public ReadOnly Property Shift5 As Shift
            Get
                Return ShiftAt(4)
            End Get
        End Property
    End Class

    Partial Public Class WeekDay
        Inherits DayTimes
        ''' <summary>1 = Sunday ... 7 = Saturday.</summary>
        Public Property Index As Integer
    End Class

    Partial Public Class Period
        Inherits DayTimes
    End Class

    Partial Public Class Calendar
        Public Property Name As String
        ''' <summary>
        ''' This is a zero-based list, so WeekDays(0) is Sunday and WeekDays(1) is Monday, whereas
        ''' Project's WeekDays collection counts from 1, with 1 for Sunday.
        ''' </summary>
        Public ReadOnly Property WeekDays As New List(Of WeekDay)
        ''' <summary>Exception days: the date and its working times (none for a day off).</summary>
        Friend ReadOnly Exceptions As New Dictionary(Of Date, List(Of TimeSpan()))

        Public Sub New()
            For i = 1 To 7
                WeekDays.Add(New WeekDay With {.Index = i})
            Next
        End Sub

        ''' <summary>
        ''' Only one date is taken here, whereas Project's Calendar.Period also accepts a finish
        ''' date so that it covers a range of days.
        ''' </summary>
        Public ReadOnly Property Period(day As Object) As Period
            Get
                Dim p As New Period
                p.Shifts.AddRange(TimesOf(CDate(day).Date))
                Return p
            End Get
        End Property

        Friend Function TimesOf(day As Date) As List(Of TimeSpan())
            Dim ex As List(Of TimeSpan()) = Nothing
            If Exceptions.TryGetValue(day.Date, ex) Then Return ex
            Return WeekDays(day.DayOfWeek).Shifts
        End Function

        ''' <summary>Moves from a date through the given working minutes (backwards when negative).</summary>
        Friend Function AddWorking(start As Date, minutes As Double) As Date
            Dim left = Math.Abs(minutes)
            Dim forward = minutes >= 0
            Dim day = start.Date
            For guard = 0 To 36600
                Dim spans = TimesOf(day).Select(Function(s) New Date() {day.Add(s(0)), day.Add(s(1))}).ToList()
                If Not forward Then spans.Reverse()
                For Each s In spans
                    Dim a = s(0), b = s(1)
                    If forward Then
                        If start > a Then a = If(start < b, start, b)
                        Dim avail = (b - a).TotalMinutes
                        If avail >= left AndAlso avail > 0 AndAlso left > 0 Then Return a.AddMinutes(left)
                        If left = 0 AndAlso avail > 0 Then Return a
                        left -= avail
                    Else
                        If start < b Then b = If(start > a, start, a)
                        Dim avail = (b - a).TotalMinutes
                        If avail >= left AndAlso avail > 0 AndAlso left > 0 Then Return b.AddMinutes(-left)
                        If left = 0 AndAlso avail > 0 Then Return b
                        left -= avail
                    End If
                Next
                day = day.AddDays(If(forward, 1, -1))
            Next
            Return start
        End Function

        ''' <summary>Working minutes between two dates (negative when finish is earlier).</summary>
        Friend Function WorkingBetween(start As Date, finish As Date) As Double
            If finish < start Then Return -WorkingBetween(finish, start)
            Dim total = 0.0
            Dim day = start.Date
            While day <= finish.Date
                For Each s In TimesOf(day)
                    Dim a = day.Add(s(0)), b = day.Add(s(1))
                    If a < start Then a = start
                    If b > finish Then b = finish
                    If b > a Then total += (b - a).TotalMinutes
                Next
                day = day.AddDays(1)
            End While
            Return total
        End Function
    End Class

    ''' <summary>The base calendars of a project, by index (from 1) or by name.</summary>
    Partial Public Class Calendars
        Implements IEnumerable

        Friend ReadOnly List As New List(Of Calendar)

        Default Public ReadOnly Property Item(index As Object) As Calendar
            Get
                If TypeOf index Is String Then
                    Dim c = List.FirstOrDefault(Function(x) String.Equals(x.Name, CStr(index), StringComparison.OrdinalIgnoreCase))
                    If c Is Nothing Then Throw New COMException("No calendar named " & CStr(index))
                    Return c
                End If
                Return List(CInt(index) - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

End Namespace
