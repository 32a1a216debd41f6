' Carries one calendar exception's hours for JSON export; OptIn means only the three tagged
' properties are written.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class clsCalendarExceptions

    <JsonProperty(PropertyName:="CalendarID")>
    Public Property CalendarID As String

    <JsonProperty(PropertyName:="ExceptionDate")>
    Public Property ExceptionDate As String

    <JsonProperty(PropertyName:="WorkHours")>
    Public Property WorkHours As Decimal

    Private Function IsMidnight(ByVal dateCheck As Date) As Boolean
        ' Checks for zero ticks past midnight, so 00:00:00.0001 returns False.
        Return dateCheck.TimeOfDay.Ticks.Equals(0L)
    End Function

End Class
