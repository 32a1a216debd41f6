' Holds one custom field definition for JSON export: its ID, name and comments as strings.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class clsProjectCustomFieldDefinitions

    <JsonProperty(PropertyName:="CustomFieldID")>
    Public Property CustomFieldID As String

    <JsonProperty(PropertyName:="Name")>
    Public Property Name As String

    <JsonProperty(PropertyName:="Comments")>
    Public Property Comments As String

End Class
