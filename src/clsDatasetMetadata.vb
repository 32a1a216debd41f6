' Copies dataset-wide metadata from the user's settings into JSON-tagged properties. Gather maps
' each settings field to one property, and passes the reporting end date and the EVMS date through
' IPMDAR_Common.FormatDate. It finishes with TrimAllProperties, so it should run after the
' settings are filled in. ErrorList and the file name constant are private and untagged, so OptIn
' serialization omits them.
Imports Newtonsoft.Json

''' <summary>
''' Class containing metadata that applies to the data module as a whole
''' </summary>
<JsonObject(MemberSerialization.OptIn)>
Public Class clsDatasetMetadata

    Private Const myFileName As String = "DatasetMetadata.json"

    ''' <summary>
    ''' Created with the object and never replaced here, so a reference obtained from GetErrorList
    ''' stays tied to this object.
    ''' </summary>
    Private ErrorList As New List(Of clsIPMDAR_Error)

    <JsonProperty(PropertyName:="SecurityMarking")>
    Public Property SecurityMarking As String

    <JsonProperty(PropertyName:="DistributionStatement")>
    Public Property DistributionStatement As String

    <JsonProperty(PropertyName:="ReportingPeriodEndDate")>
    Public Property ReportingPeriodEndDate As String

    <JsonProperty(PropertyName:="ContractorName")>
    Public Property ContractorName As String

    <JsonProperty(PropertyName:="ContractorIDCodeTypeID")>
    Public Property ContractorIDCodeTypeID As String

    <JsonProperty(PropertyName:="ContractorIDCode")>
    Public Property ContractorIDCode As String

    <JsonProperty(PropertyName:="ContractorAddress_Street")>
    Public Property ContractorAddress_Street As String

    <JsonProperty(PropertyName:="ContractorAddress_City")>
    Public Property ContractorAddress_City As String

    <JsonProperty(PropertyName:="ContractorAddress_State")>
    Public Property ContractorAddress_State As String

    <JsonProperty(PropertyName:="ContractorAddress_Country")>
    Public Property ContractorAddress_Country As String

    <JsonProperty(PropertyName:="ContractorAddress_ZipCode")>
    Public Property ContractorAddress_ZipCode As String

    <JsonProperty(PropertyName:="PointOfContactName")>
    Public Property PointOfContactName As String

    <JsonProperty(PropertyName:="PointOfContactTitle")>
    Public Property PointOfContactTitle As String

    <JsonProperty(PropertyName:="PointOfContactTelephone")>
    Public Property PointOfContactTelephone As String

    <JsonProperty(PropertyName:="PointOfContactEmail")>
    Public Property PointOfContactEmail As String


    <JsonProperty(PropertyName:="ContractName")>
    Public Property ContractName As String

    <JsonProperty(PropertyName:="ContractNumber")>
    Public Property ContractNumber As String

    <JsonProperty(PropertyName:="ContractType")>
    Public Property ContractType As String

    <JsonProperty(PropertyName:="ContractTaskOrEffortName")>
    Public Property ContractTaskOrEffortName As String


    <JsonProperty(PropertyName:="ProgramName")>
    Public Property ProgramName As String

    <JsonProperty(PropertyName:="ProgramPhase")>
    Public Property ProgramPhase As String

    ''' <summary>
    ''' Declared Boolean, so it serializes as true or false rather than as a string.
    ''' </summary>
    <JsonProperty(PropertyName:="EVMSAccepted")>
    Public Property EVMSAccepted As Boolean

    ''' <summary>
    ''' Stays Nothing unless Gather finds EVMS accepted.
    ''' </summary>
    <JsonProperty(PropertyName:="EVMSAcceptanceDate")>
    Public Property EVMSAcceptanceDate As String

    Public Sub Gather(ByVal Settings As clsIPMDAR_Settings)

        SecurityMarking = Settings.sDisclosure_Security
        DistributionStatement = Settings.sDisclosure_Statement

        ' The settings hold this date as text; FormatDate produces the string that is written to
        ' JSON.
        ReportingPeriodEndDate = IPMDAR_Common.FormatDate(Settings.sReportingEndDate)

        ContractorName = Settings.sContractor_Name
        ' The code type and the code are copied only when the type is neither "None" nor empty.
        ' Otherwise both stay Nothing, and any code entered in settings is not exported.
        If (Settings.sContractor_IDCodeType <> "None") And (Settings.sContractor_IDCodeType <> "") Then
            ContractorIDCodeTypeID = Settings.sContractor_IDCodeType
            ' The combo box shows "DUNS+4"; the format's value is DUNS_PLUS_4.
            If ContractorIDCodeTypeID = "DUNS+4" Then ContractorIDCodeTypeID = QuasaVia.ContractorIDCode.DUNS_PLUS_4
            ContractorIDCode = Settings.sContractor_IDCode
        End If

        ContractorAddress_Street = Settings.sContractor_Street
        ContractorAddress_City = Settings.sContractor_City
        ContractorAddress_State = Settings.sContractor_State
        ContractorAddress_Country = Settings.sContractor_Country
        ContractorAddress_ZipCode = Settings.sContractor_Zip

        PointOfContactName = Settings.sPOC_Name
        PointOfContactTitle = Settings.sPOC_Title
        PointOfContactTelephone = Settings.sPOC_Phone
        PointOfContactEmail = Settings.sPOC_Email


        ContractName = Settings.sContract_Name
        ContractNumber = Settings.sContract_Number
        ContractType = Settings.sContract_Type
        ContractTaskOrEffortName = Settings.sContract_TaskName

        ProgramName = Settings.sProgram_Name
        ProgramPhase = Settings.sProgram_Phase

        EVMSAccepted = Settings.bEVMS_Accepted

        ' The date is formatted only when the box is checked, so a date left in settings while
        ' EVMS is not accepted is not exported.
        If Settings.bEVMS_Accepted = True Then
            EVMSAcceptanceDate = IPMDAR_Common.FormatDate(Settings.sEVMS_Date)
        End If

        ' Runs last so that every string assigned above is trimmed before export.
        IPMDAR_Common.TrimAllProperties(Me)

    End Sub

    ''' <summary>
    ''' Returns the list by reference, not a copy, so anything a caller adds lands in this object's
    ''' list.
    ''' </summary>
    Public Function GetErrorList() As List(Of clsIPMDAR_Error)
        Return ErrorList
    End Function

End Class
