' Records which programs produced the data and which produced the export, for JSON output. Gather
' takes the export side from this assembly's own information. It takes the data side from the
' running Project application and the caller's file name, then trims all properties.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class clsSoftwareMetadata

    <JsonProperty(PropertyName:="Data_SoftwareName")>
    Public Property Data_SoftwareName As String

    <JsonProperty(PropertyName:="Data_SoftwareVersion")>
    Public Property Data_SoftwareVersion As String

    <JsonProperty(PropertyName:="Data_SoftwareCompanyName")>
    Public Property Data_SoftwareCompanyName As String

    <JsonProperty(PropertyName:="Data_SoftwareComments")>
    Public Property Data_SoftwareComments As String

    <JsonProperty(PropertyName:="Export_SoftwareName")>
    Public Property Export_SoftwareName As String

    <JsonProperty(PropertyName:="Export_SoftwareVersion")>
    Public Property Export_SoftwareVersion As String

    <JsonProperty(PropertyName:="Export_SoftwareCompanyName")>
    Public Property Export_SoftwareCompanyName As String

    <JsonProperty(PropertyName:="Export_SoftwareComments")>
    Public Property Export_SoftwareComments As String

    Public Sub Gather(ByVal objProject As Microsoft.Office.Interop.MSProject.Application, ByVal sProjectFilename As String)

        ' These three values come from this program's assembly attributes, not from Project.
        Export_SoftwareCompanyName = My.Application.Info.CompanyName
        Export_SoftwareName = My.Application.Info.ProductName
        Export_SoftwareVersion = My.Application.Info.Version.ToString

        Data_SoftwareName = objProject.Name
        ' A constant string; only the name and the version are read from the Application object.
        Data_SoftwareCompanyName = "Microsoft"
        Data_SoftwareVersion = objProject.Version
        Data_SoftwareComments = sProjectFilename


        IPMDAR_Common.TrimAllProperties(Me)

    End Sub

End Class
