' Pairs a custom field ID with one string value for JSON export.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class clsProjectCustomFieldValues

    <JsonProperty(PropertyName:="CustomFieldID")>
    Public Property CustomFieldID As String

    <JsonProperty(PropertyName:="Value")>
    Public Property Value As String

End Class
