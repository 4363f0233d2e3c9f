' Stand-in for the registration web service of the program's maker: what each operation answers.
' It stands in for a licence server, so it always refuses: no key is ever made or accepted.
Imports System.Configuration
Imports System.Globalization

Public NotInheritable Class Operations
    Private Const Refusal As String = "Refused"
    Private Shared ReadOnly logLock As New Object

    Public Shared LogFile As String

    Private Shared Sub Record(ByVal operation As String, ByVal ParamArray values() As Object)
        SyncLock logLock
            IO.File.AppendAllText(LogFile, operation & " " & String.Join("|", values) & Environment.NewLine)
        End SyncLock
    End Sub

    Private Shared Function CurrentVersion() As String
        Return ConfigurationManager.AppSettings("CurrentVersion")
    End Function

    Private Shared Function NoOffers() As DataSet
        Dim offers As New DataSet("Sale")
        offers.Tables.Add("Sale")
        Return offers
    End Function

    Public Shared Function CheckRegistration(ByVal ValidKey As String, ByVal Handshake As String) As String
        Return Refusal
    End Function

    Public Shared Function CreateTrialKey(ByVal encemail As String, ByVal encusername As String, ByVal sendnewsletter As Boolean, ByVal site As String) As String
        Return Refusal
    End Function

    Public Shared Function CheckLicenseValidity(ByVal licenseKey As String) As Boolean
        Return False
    End Function

    Public Shared Sub WriteOperation(ByVal source As String, ByVal issetup As Boolean)
        Record("WriteOperation", source, issetup)
    End Sub

    Public Shared Sub RegistrationForm(ByVal encemail As String, ByVal encname As String, ByVal ip As String, ByVal subscribe As Boolean, ByVal mbId As String, ByVal softVer As String, ByVal countryId As String, ByVal phoneNumber As String)
        Record("RegistrationForm", encemail, encname, ip, subscribe, mbId, softVer, countryId, phoneNumber)
    End Sub

    Public Shared Sub ProRegistrationForm(ByVal encemail As String, ByVal encname As String, ByVal ip As String, ByVal subscribe As Boolean, ByVal mbId As String, ByVal softVer As String, ByVal countryId As String, ByVal phoneNumber As String, ByVal company As String, ByVal website As String)
        Record("ProRegistrationForm", encemail, encname, ip, subscribe, mbId, softVer, countryId, phoneNumber, company, website)
    End Sub

    Public Shared Sub InserUserAction(ByVal ip As String, ByVal mbId As String, ByVal softVer As String, ByVal actionId As Integer, ByVal softType As Integer)
        Record("InserUserAction", ip, mbId, softVer, actionId, softType)
    End Sub

    Public Shared Sub InsertBabylonInstallation(ByVal ip As String, ByVal tb As Boolean, ByVal hp As Boolean, ByVal se As Boolean)
        Record("InsertBabylonInstallation", ip, tb, hp, se)
    End Sub

    ''' <summary>
    ''' True when this service's version is newer than the one that the client runs.
    ''' </summary>
    Public Shared Function CheckNewVersion(ByVal userVersion As String) As Boolean
        Return New Version(CurrentVersion()) > New Version(userVersion)
    End Function

    Public Shared Function ProCheckNewVersion(ByVal clientVersion As String) As Boolean
        Return CheckNewVersion(clientVersion)
    End Function

    Public Shared Function GetNewVersionProperties(ByRef verDescription As String) As String
        verDescription = ConfigurationManager.AppSettings("VersionDescription")
        Return CurrentVersion()
    End Function

    Public Shared Function ProGetNewVersionProperties(ByRef verDescription As String) As String
        Return GetNewVersionProperties(verDescription)
    End Function

    Public Shared Function GetSale() As DataSet
        Return NoOffers()
    End Function

    Public Shared Function ProGetSale() As DataSet
        Return NoOffers()
    End Function

    Public Shared Function GetSaleSystray() As DataSet
        Return NoOffers()
    End Function

    Public Shared Function ProGetSaleSystray() As DataSet
        Return NoOffers()
    End Function

    ''' <summary>
    ''' The country names of the framework's region data, one row each.
    ''' </summary>
    Public Shared Function GetCountries() As DataSet
        Dim countries As New DataSet("Countries")
        Dim table As DataTable = countries.Tables.Add("Countries")
        table.Columns.Add("Name", GetType(String))
        Dim names = CultureInfo.GetCultures(CultureTypes.SpecificCultures).Select(Function(c) New RegionInfo(c.Name).EnglishName).Distinct().OrderBy(Function(n) n)
        For Each name As String In names
            table.Rows.Add(name)
        Next
        Return countries
    End Function
End Class
