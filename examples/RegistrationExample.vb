Imports CamToPrintTray.RegistrationService

''' <summary>
''' registration URL: one call of each group against the service at URL, then one Async call.
''' </summary>
Module RegistrationExample
    ''' <summary>
    ''' args(0) is the service URL. Every call before the Async one is synchronous, so an exception
    ''' from any of them ends Run before the rest.
    ''' </summary>
    Sub Run(ByVal args() As String)
        Dim service As New Service()
        service.Url = args(0)
        Console.WriteLine("CheckLicenseValidity: " & service.CheckLicenseValidity("KEY-1234"))
        Console.WriteLine("CheckRegistration: " & service.CheckRegistration("KEY-1234", "hs"))
        Console.WriteLine("CreateTrialKey: " & service.CreateTrialKey("a@b.c", "user", True, "site"))
        service.WriteOperation("example", False)
        Console.WriteLine("WriteOperation sent")
        Console.WriteLine("CheckNewVersion(1.0): " & service.CheckNewVersion("1.0"))
        Dim description As String = Nothing
        ' VB evaluates the arguments left to right. GetNewVersionProperties therefore fills
        ' description through ByRef before the next argument reads it.
        Console.WriteLine("GetNewVersionProperties: {0} ({1})", service.GetNewVersionProperties(description), description)
        ' Tables(0) needs the returned DataSet to hold at least one table. An empty DataSet throws
        ' here.
        Console.WriteLine("GetSale rows: " & service.GetSale().Tables(0).Rows.Count)
        Console.WriteLine("GetCountries rows: " & service.GetCountries().Tables(0).Rows.Count)

        ' The event lets Run wait for the completed handler. WaitOne gives up after 30 seconds,
        ' and Run then returns without a completion line.
        Dim done As New Threading.ManualResetEvent(False)
        AddHandler service.CheckNewVersionCompleted,
            Sub(sender, e)
                ' Result is read only when Error is Nothing, so a failed call prints its error
                ' message in the Result slot.
                Console.WriteLine("CheckNewVersionCompleted: Error={0} Cancelled={1} Result={2}", e.Error IsNot Nothing, e.Cancelled, If(e.Error Is Nothing, CStr(e.Result), e.Error.Message))
                done.Set()
            End Sub
        service.CheckNewVersionAsync("99.0", "example")
        done.WaitOne(30000)
    End Sub
End Module
