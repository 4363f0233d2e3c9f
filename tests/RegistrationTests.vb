Imports System.Net
Imports System.Net.Sockets
Imports CamToPrintTray.RegistrationService
Imports Xunit

''' <summary>
''' Starts the registration service stand-in on a free loopback port for the tests.
''' </summary>
Public Class RegistrationServer
    Implements IDisposable

    ''' <summary>
    ''' This is the address the proxies point at. The server dispatches on the SOAP body alone, so
    ''' the path part only completes the address.
    ''' </summary>
    Public ReadOnly Url As String
    ''' <summary>
    ''' Each fixture writes its log into a new temporary folder, so lines from earlier runs cannot
    ''' match.
    ''' </summary>
    Public ReadOnly Log As String = IO.Path.Combine(NewTempFolder(), "registration.log")
    Private ReadOnly server As Process

    ''' <summary>
    ''' Reading one line blocks until the server prints its listening message, which it does only
    ''' after its listener has started, so no test connects too early.
    ''' </summary>
    Public Sub New()
        Dim port As Integer = FreePort()
        Dim exe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RegistrationService.exe")
        server = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" {1} ""{2}""", exe, port, Log)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        server.StandardOutput.ReadLine()
        Url = "http://localhost:" & port & "/Service.asmx"
    End Sub

    ''' <summary>
    ''' Binding port 0 lets the system pick a free loopback port, which is read and then released
    ''' for the server to take.
    ''' </summary>
    Public Shared Function FreePort() As Integer
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    ''' <summary>
    ''' Ends the server once all tests of the class have run, since xUnit shares one class fixture
    ''' across the whole class.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
    End Sub
End Class

''' <summary>
''' Each test gets a fresh Service proxy pointed at the shared server.
''' </summary>
Public Class RegistrationTests
    Implements IClassFixture(Of RegistrationServer)

    Private ReadOnly server As RegistrationServer
    Private ReadOnly service As New Service()

    Public Sub New(ByVal server As RegistrationServer)
        Me.server = server
        service.Url = server.Url
    End Sub

    <Fact>
    Public Sub LicenceRegistrationAndTrialAreRefused()
        Assert.False(service.CheckLicenseValidity("ABCD-1234"))
        Assert.Equal("Refused", service.CheckRegistration("ABCD-1234", "handshake"))
        Assert.Equal("Refused", service.CreateTrialKey("mail", "name", True, "site"))
    End Sub

    <Fact>
    Public Sub ReportsReachTheService()
        ' Each report is one log line: the operation name, a space, then the arguments joined by |
        ' with booleans as True or False. The server writes its response only after invoking the
        ' operation, and the file is read after the calls return.
        service.WriteOperation("setup", True)
        service.RegistrationForm("mail", "name", "127.0.0.1", True, "mb", "2.0", "IL", "050")
        service.ProRegistrationForm("mail", "name", "127.0.0.1", False, "mb", "2.0", "IL", "050", "Studio", "site")
        service.InserUserAction("127.0.0.1", "mb", "2.0", 5, 2)
        service.InsertBabylonInstallation("127.0.0.1", True, False, True)
        Dim lines() As String = IO.File.ReadAllLines(server.Log)
        Assert.Contains("WriteOperation setup|True", lines)
        Assert.Contains("RegistrationForm mail|name|127.0.0.1|True|mb|2.0|IL|050", lines)
        Assert.Contains("ProRegistrationForm mail|name|127.0.0.1|False|mb|2.0|IL|050|Studio|site", lines)
        Assert.Contains("InserUserAction 127.0.0.1|mb|2.0|5|2", lines)
        Assert.Contains("InsertBabylonInstallation 127.0.0.1|True|False|True", lines)
    End Sub

    <Fact>
    Public Sub VersionsAreComparedWithTheServicesOwn()
        Assert.True(service.CheckNewVersion("3.1.9"))
        Assert.False(service.CheckNewVersion("3.2.0.0"))
        Assert.True(service.ProCheckNewVersion("1.0"))
        Assert.False(service.ProCheckNewVersion("10.0"))
        Dim description As String = Nothing
        ' description is ByRef: the server writes ByRef parameters back as elements named after
        ' them, and the proxy copies that value into the variable.
        Assert.Equal("3.2.0.0", service.GetNewVersionProperties(description))
        Assert.Equal("Calendar templates for the new year", description)
        description = Nothing
        Assert.Equal("3.2.0.0", service.ProGetNewVersionProperties(description))
        Assert.Equal("Calendar templates for the new year", description)
    End Sub

    <Fact>
    Public Sub ListsComeAsDataSets()
        ' The four sale lists come back as DataSets whose first table is empty.
        For Each sale As DataSet In {service.GetSale(), service.ProGetSale(), service.GetSaleSystray(), service.ProGetSaleSystray()}
            Assert.Empty(sale.Tables(0).Rows)
        Next
        Dim names = service.GetCountries().Tables(0).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Name")))
        Assert.Contains("France", names)
    End Sub

    <Fact>
    Public Sub AsyncCallsRaiseTheirCompletedEvents()
        Dim done As New Threading.ManualResetEvent(False)
        Dim args As GetNewVersionPropertiesCompletedEventArgs = Nothing
        AddHandler service.GetNewVersionPropertiesCompleted, Sub(s, e)
                                                                  args = e
                                                                  done.Set()
                                                              End Sub
        ' The completed event carries the return value, the ByRef value as verDescription, and the
        ' user state passed to the call.
        service.GetNewVersionPropertiesAsync("state")
        Assert.True(done.WaitOne(30000))
        Assert.Equal({"3.2.0.0", "Calendar templates for the new year", "state"}, {args.Result, args.verDescription, CStr(args.UserState)})

        ' Nothing listens on this fresh port, so the call fails. Error holds the WebException, and
        ' reading Result throws a TargetInvocationException that wraps it.
        Dim failed As New Service() With {.Url = "http://localhost:" & RegistrationServer.FreePort() & "/Service.asmx"}
        Dim failure As CheckLicenseValidityCompletedEventArgs = Nothing
        done.Reset()
        AddHandler failed.CheckLicenseValidityCompleted, Sub(s, e)
                                                              failure = e
                                                              done.Set()
                                                          End Sub
        failed.CheckLicenseValidityAsync("KEY")
        Assert.True(done.WaitOne(30000))
        Assert.IsType(Of WebException)(failure.Error)
        Assert.Throws(Of Reflection.TargetInvocationException)(Function() failure.Result)
    End Sub

    <Fact>
    Public Sub CancelAsyncEndsTheCallWithItsState()
        ' This listener accepts connections but never answers, so the call stays pending until
        ' CancelAsync, given the same user state, ends it.
        Dim silent As New TcpListener(IPAddress.Loopback, 0)
        silent.Start()
        Try
            Dim waiting As New Service() With {.Url = "http://localhost:" & CType(silent.LocalEndpoint, IPEndPoint).Port & "/Service.asmx"}
            Dim done As New Threading.ManualResetEvent(False)
            Dim args As GetSaleCompletedEventArgs = Nothing
            AddHandler waiting.GetSaleCompleted, Sub(s, e)
                                                      args = e
                                                      done.Set()
                                                  End Sub
            waiting.GetSaleAsync("sale")
            waiting.CancelAsync("sale")
            Assert.True(done.WaitOne(30000))
            ' A cancelled call raises its completed event with Cancelled set and the user state it
            ' was started with.
            Assert.True(args.Cancelled)
            Assert.Equal("sale", args.UserState)
        Finally
            silent.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub DefaultCredentialsFollowTheLocalhostRule()
        ' A new proxy points at a localhost address with default credentials on; moving it to port
        ' 80 turns them off.
        Dim local As New Service()
        Assert.Equal("http://localhost:8731/Service.asmx", local.Url)
        Assert.True(local.UseDefaultCredentials)
        local.Url = "http://localhost:80/Service.asmx"
        Assert.False(local.UseDefaultCredentials)

        ' Once UseDefaultCredentials is set explicitly, a later Url change leaves it as set.
        Dim chosen As New Service() With {.UseDefaultCredentials = True}
        chosen.Url = "http://example.org:8080/Service.asmx"
        Assert.True(chosen.UseDefaultCredentials)
    End Sub
End Class
