' Captures project-level schedule dates and the duration unit for JSON export. Gather reads seven
' dates from the Project object, converts each one with CStr, and formats it through
' IPMDAR_Common.FormatDate. It then picks the unit from the caller's flag and trims all
' properties.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class clsProjectScheduleData

    <JsonProperty(PropertyName:="StatusDate")>
    Public Property StatusDate As String

    <JsonProperty(PropertyName:="CurrentStartDate")>
    Public Property CurrentStartDate As String

    <JsonProperty(PropertyName:="CurrentFinishDate")>
    Public Property CurrentFinishDate As String

    <JsonProperty(PropertyName:="BaselineStartDate")>
    Public Property BaselineStartDate As String

    <JsonProperty(PropertyName:="BaselineFinishDate")>
    Public Property BaselineFinishDate As String

    <JsonProperty(PropertyName:="ActualStartDate")>
    Public Property ActualStartDate As String

    <JsonProperty(PropertyName:="ActualFinishDate")>
    Public Property ActualFinishDate As String

    <JsonProperty(PropertyName:="DurationUnitsID")>
    Public Property DurationUnitsID As String

    Public Sub Gather(ByVal prjTarget As Microsoft.Office.Interop.MSProject.Project, ByVal bDurationInDays As Boolean)

        ' CStr converts each Project value to text because FormatDate takes a string, so the
        ' result depends on how the value converts under the current culture.
        StatusDate = IPMDAR_Common.FormatDate(CStr(prjTarget.StatusDate))
        CurrentStartDate = IPMDAR_Common.FormatDate(CStr(prjTarget.ProjectStart))
        CurrentFinishDate = IPMDAR_Common.FormatDate(CStr(prjTarget.ProjectFinish))
        BaselineStartDate = IPMDAR_Common.FormatDate(CStr(prjTarget.BaselineStart))
        BaselineFinishDate = IPMDAR_Common.FormatDate(CStr(prjTarget.BaselineFinish))
        ActualStartDate = IPMDAR_Common.FormatDate(CStr(prjTarget.ActualStart))
        ActualFinishDate = IPMDAR_Common.FormatDate(CStr(prjTarget.ActualFinish))

        ' True gives "DAYS" and False gives "HOURS"; no other unit is ever produced.
        If bDurationInDays = True Then
            DurationUnitsID = "DAYS"
        Else
            DurationUnitsID = "HOURS"
        End If

        IPMDAR_Common.TrimAllProperties(Me)

    End Sub

End Class
