' Describes one Project calendar for JSON export; Gather fills both ID and Name from the
' calendar's name, leaves Comments unset, then trims all properties.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class clsCalendars

    <JsonProperty(PropertyName:="ID")>
    Public Property ID As String

    <JsonProperty(PropertyName:="Name")>
    Public Property Name As String

    <JsonProperty(PropertyName:="Comments")>
    Public Property Comments As String


    Public Sub Gather(ByVal msCal As Microsoft.Office.Interop.MSProject.Calendar)

        ID = msCal.Name
        Name = msCal.Name

        IPMDAR_Common.TrimAllProperties(Me)

    End Sub

End Class
