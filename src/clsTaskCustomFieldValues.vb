' Gather records one task's value for a custom field, tagged with the output field name and the
' task's unique ID. When the settings hold a lookup table for the field, the raw value is
' translated through it.
Imports Microsoft.Office.Interop.MSProject

Public Class clsTaskCustomFieldValues
    ''' /// <summary>
    ''' /// Task ID.
    ''' /// </summary>
    Public Property TaskID As String

    ''' /// <summary>
    ''' /// Custom Field ID.
    ''' /// </summary>
    Public Property CustomFieldID As String

    ''' /// <summary>
    ''' /// Value of the field.
    ''' /// </summary>
    Public Property Value As String

    Public Sub Gather(ByVal Settings As clsIPMDAR_Settings, msTask As Task, sJSONField As String, sField As String, lFieldID As Long)

        CustomFieldID = sJSONField
        TaskID = msTask.UniqueID
        If Settings.dictLookupFieldTables.ContainsKey(sField) Then
            ' The raw field text is read again for each lookup. Text with no entry in the table,
            ' or a field with no table, is stored unchanged.
            If Settings.dictLookupFieldTables(sField).ContainsKey(msTask.GetField(lFieldID)) Then
                Value = Settings.dictLookupFieldTables(sField)(msTask.GetField(lFieldID))
            Else
                Value = msTask.GetField(lFieldID)
            End If
        Else
            Value = msTask.GetField(lFieldID)
        End If

    End Sub

End Class
