''' <summary>
''' Holds one custom field's identifier, display name and comments as strings.
''' </summary>
Public Class clsTaskCustomFieldDefinitions

    Public Property CustomFieldID As String
    Public Property Name As String
    Public Property Comments As String

End Class
