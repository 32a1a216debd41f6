' Records the work hours for each day of the week of one Project calendar and exports them as
' JSON. Gather walks the calendar's WeekDays and asks IPMDAR_Common.GetWeekdayWorkhours for each
' working day. It stores each positive total in the matching day property, sets the unserialized
' bHasWorkingDays flag, and then trims all properties. GetDateWorkHours and HasWorkingDays only
' read that state, so they reflect what Gather stored. A day Gather skips keeps its earlier value,
' which is 0 on a fresh instance.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class clsCalendarWorkshifts

    <JsonProperty(PropertyName:="CalendarID")>
    Public Property CalendarID As String

    ''' <summary>
    ''' This field has no JsonProperty tag, so OptIn serialization leaves it out; only Gather sets
    ''' it.
    ''' </summary>
    Private bHasWorkingDays As Boolean

    <JsonProperty(PropertyName:="SundayWorkHours")>
    Public Property SundayWorkHours As Decimal

    <JsonProperty(PropertyName:="MondayWorkHours")>
    Public Property MondayWorkHours As Decimal

    <JsonProperty(PropertyName:="TuesdayWorkHours")>
    Public Property TuesdayWorkHours As Decimal

    <JsonProperty(PropertyName:="WednesdayWorkHours")>
    Public Property WednesdayWorkHours As Decimal

    <JsonProperty(PropertyName:="ThursdayWorkHours")>
    Public Property ThursdayWorkHours As Decimal

    <JsonProperty(PropertyName:="FridayWorkHours")>
    Public Property FridayWorkHours As Decimal

    <JsonProperty(PropertyName:="SaturdayWorkHours")>
    Public Property SaturdayWorkHours As Decimal

    Public Function HasWorkingDays() As Boolean
        Return bHasWorkingDays
    End Function

    ''' <summary>
    ''' Maps the date's DayOfWeek to its property, so a date falling on a Wednesday returns
    ''' WednesdayWorkHours; the time of day is ignored.
    ''' </summary>
    Public Function GetDateWorkHours(ByVal dtToRetrieve As Date) As Decimal

        Select Case dtToRetrieve.DayOfWeek
            Case DayOfWeek.Sunday
                Return SundayWorkHours
            Case DayOfWeek.Monday
                Return MondayWorkHours
            Case DayOfWeek.Tuesday
                Return TuesdayWorkHours
            Case DayOfWeek.Wednesday
                Return WednesdayWorkHours
            Case DayOfWeek.Thursday
                Return ThursdayWorkHours
            Case DayOfWeek.Friday
                Return FridayWorkHours
            Case DayOfWeek.Saturday
                Return SaturdayWorkHours
        End Select

    End Function

    Public Sub Gather(ByVal msCalendar As Microsoft.Office.Interop.MSProject.Calendar)

        Dim dDayHours As Decimal
        Dim cDay As Microsoft.Office.Interop.MSProject.WeekDay

        CalendarID = msCalendar.Name

        ' Reset first so the flag reflects only this calendar's week days.
        bHasWorkingDays = False

        For Each cDay In msCalendar.WeekDays
            If cDay.Working Then
                dDayHours = IPMDAR_Common.GetWeekdayWorkhours(cDay)
                ' A day marked working but with zero hours leaves both the flag and its property
                ' untouched.
                If dDayHours > 0 Then
                    bHasWorkingDays = True
                    ' Index runs from 1 for Sunday to 7 for Saturday, one more than the DayOfWeek
                    ' value that GetDateWorkHours switches on.
                    Select Case cDay.Index
                        Case 1
                            SundayWorkHours = dDayHours
                        Case 2
                            MondayWorkHours = dDayHours
                        Case 3
                            TuesdayWorkHours = dDayHours
                        Case 4
                            WednesdayWorkHours = dDayHours
                        Case 5
                            ThursdayWorkHours = dDayHours
                        Case 6
                            FridayWorkHours = dDayHours
                        Case 7
                            SaturdayWorkHours = dDayHours
                    End Select
                End If
            End If
        Next

        IPMDAR_Common.TrimAllProperties(Me)

    End Sub

End Class
