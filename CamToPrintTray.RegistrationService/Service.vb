' Acts as a SOAP client for a remote registration service. Each public operation packs its
' arguments into an object array in the order the service expects and sends it through the base
' protocol's Invoke. It then casts element 0 of the reply back to a typed value, and also element
' 1 for the two operations with a ByRef output. Each operation also has a pair of Async overloads
' that start the same call through InvokeAsync with a completion delegate cached in a
' per-operation field; when the reply arrives, the matching On...Completed method raises the
' operation's Completed event, or drops the reply if no handler is attached. The endpoint comes
' from application settings, and the Url and UseDefaultCredentials wrappers share one flag so that
' default credentials switched on automatically for a localhost endpoint are switched off again
' when the address moves elsewhere.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


''' <summary>
''' Transport, serialization and thread handling all come from SoapHttpClientProtocol. Each method's
''' SoapDocumentMethodAttribute selects document/literal wrapped style, so the XML serializer uses
''' parameter names as the element names in the request body; renaming a parameter therefore changes
''' the message the server receives, even though the argument arrays below are positional.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://tempuri.org/")>  _
Public Class Service
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Completion delegate for CheckRegistrationAsync. It stays Nothing until the first async call
    ''' and is then reused, so every later call hands the same delegate instance to InvokeAsync.
    ''' Each of the *OperationCompleted fields that follow plays this lazy, one-per-operation role
    ''' for its own operation.
    ''' </summary>
    Private CheckRegistrationOperationCompleted As System.Threading.SendOrPostCallback
    
    Private CreateTrialKeyOperationCompleted As System.Threading.SendOrPostCallback
    
    Private WriteOperationOperationCompleted As System.Threading.SendOrPostCallback
    
    Private RegistrationFormOperationCompleted As System.Threading.SendOrPostCallback
    
    Private ProRegistrationFormOperationCompleted As System.Threading.SendOrPostCallback
    
    Private InserUserActionOperationCompleted As System.Threading.SendOrPostCallback
    
    Private CheckNewVersionOperationCompleted As System.Threading.SendOrPostCallback
    
    Private ProCheckNewVersionOperationCompleted As System.Threading.SendOrPostCallback
    
    Private GetNewVersionPropertiesOperationCompleted As System.Threading.SendOrPostCallback
    
    Private ProGetNewVersionPropertiesOperationCompleted As System.Threading.SendOrPostCallback
    
    Private GetSaleOperationCompleted As System.Threading.SendOrPostCallback
    
    Private ProGetSaleOperationCompleted As System.Threading.SendOrPostCallback
    
    Private GetSaleSystrayOperationCompleted As System.Threading.SendOrPostCallback
    
    Private ProGetSaleSystrayOperationCompleted As System.Threading.SendOrPostCallback
    
    Private GetCountriesOperationCompleted As System.Threading.SendOrPostCallback
    
    Private InsertBabylonInstallationOperationCompleted As System.Threading.SendOrPostCallback
    
    Private CheckLicenseValidityOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' Records whether UseDefaultCredentials was chosen by a caller rather than by the
    ''' constructor's localhost rule. It starts False, the constructor sets it one way or the other,
    ''' the UseDefaultCredentials setter forces it True, and only the Url setter reads it.
    ''' </summary>
    Private useDefaultCredentialsSetExplicitly As Boolean
    
    Public Sub New()
        MyBase.New
        ' Goes through the shadowed Url property below, so its credential check runs even during
        ' construction.
        Me.Url = Global.CamToPrintTray.RegistrationService.My.MySettings.Default.CamToPrintTray_RegistrationService_Service
        ' An endpoint whose host is localhost on a port of 1024 or above gets the current Windows
        ' credentials sent by default.
        If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
            Me.UseDefaultCredentials = true
            ' Must follow the line above: the shadowed UseDefaultCredentials setter has just
            ' marked the flag True, and resetting it to False records that this choice was
            ' automatic, which is what lets the Url setter undo it later.
            Me.useDefaultCredentialsSetExplicitly = false
        Else
            ' With the flag True here and nothing but the constructor ever setting it False, the
            ' Url setter will never change credentials for an instance built with a non-local
            ' endpoint.
            Me.useDefaultCredentialsSetExplicitly = true
        End If
    End Sub
    
    ''' <summary>
    ''' Hides the base Url so that changing the endpoint can undo automatic localhost credentials.
    ''' Worked case: built with host localhost on port 8080, the flag is False and credentials are
    ''' on; setting Url to a remote host passes all three tests and switches credentials off, while
    ''' moving to localhost on port 9000 fails the third test and leaves them on. Code holding this
    ''' object through a base-class variable bypasses this Shadows member and the rule with it.
    ''' </summary>
    Public Shadows Property Url() As String
        Get
            Return MyBase.Url
        End Get
        Set
            ' The old address is read from MyBase.Url before the assignment at the end of the
            ' setter, so the test compares where the proxy was pointing with where it is about to
            ' point.
            If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                        AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                        AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                ' Writes the base property directly, so the flag is not marked explicit. Moving
                ' back to a localhost address afterwards does not switch credentials on again,
                ' because only the constructor does that.
                MyBase.UseDefaultCredentials = false
            End If
            MyBase.Url = value
        End Set
    End Property
    
    ''' <summary>
    ''' Any assignment through this property, even of the value it already holds, counts as an
    ''' explicit choice and exempts credentials from later Url changes. Like Url, it is bypassed
    ''' when the object is used through a base-class reference.
    ''' </summary>
    Public Shadows Property UseDefaultCredentials() As Boolean
        Get
            Return MyBase.UseDefaultCredentials
        End Get
        Set
            MyBase.UseDefaultCredentials = value
            Me.useDefaultCredentialsSetExplicitly = true
        End Set
    End Property
    
    ''' <summary>
    ''' Raised once per finished CheckRegistrationAsync call, whether it succeeded, failed or was
    ''' cancelled, and only if a handler is attached at the moment the reply arrives.
    ''' </summary>
    Public Event CheckRegistrationCompleted As CheckRegistrationCompletedEventHandler
    
    Public Event CreateTrialKeyCompleted As CreateTrialKeyCompletedEventHandler
    
    ''' <summary>
    ''' For operations without a return value, the handlers below pass a plain
    ''' AsyncCompletedEventArgs, so a listener learns of success only from Error being Nothing and
    ''' Cancelled being False.
    ''' </summary>
    Public Event WriteOperationCompleted As WriteOperationCompletedEventHandler
    
    Public Event RegistrationFormCompleted As RegistrationFormCompletedEventHandler
    
    Public Event ProRegistrationFormCompleted As ProRegistrationFormCompletedEventHandler
    
    Public Event InserUserActionCompleted As InserUserActionCompletedEventHandler
    
    Public Event CheckNewVersionCompleted As CheckNewVersionCompletedEventHandler
    
    Public Event ProCheckNewVersionCompleted As ProCheckNewVersionCompletedEventHandler
    
    Public Event GetNewVersionPropertiesCompleted As GetNewVersionPropertiesCompletedEventHandler
    
    Public Event ProGetNewVersionPropertiesCompleted As ProGetNewVersionPropertiesCompletedEventHandler
    
    Public Event GetSaleCompleted As GetSaleCompletedEventHandler
    
    Public Event ProGetSaleCompleted As ProGetSaleCompletedEventHandler
    
    Public Event GetSaleSystrayCompleted As GetSaleSystrayCompletedEventHandler
    
    Public Event ProGetSaleSystrayCompleted As ProGetSaleSystrayCompletedEventHandler
    
    Public Event GetCountriesCompleted As GetCountriesCompletedEventHandler
    
    Public Event InsertBabylonInstallationCompleted As InsertBabylonInstallationCompletedEventHandler
    
    Public Event CheckLicenseValidityCompleted As CheckLicenseValidityCompletedEventHandler
    
    ''' <summary>
    ''' Sends ValidKey then Handshake as the two request elements and blocks the calling thread
    ''' until the reply arrives. Invoke returns the reply's values in an array with the return value
    ''' at index 0; an error reply from the server surfaces here as a SoapException, not as a
    ''' result.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckRegistration", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function CheckRegistration(ByVal ValidKey As String, ByVal Handshake As String) As String
        Dim results() As Object = Me.Invoke("CheckRegistration", New Object() {ValidKey, Handshake})
        Return CType(results(0),String)
    End Function
    
    ''' <summary>
    ''' Passes Nothing as userState, so the completion event's UserState will be Nothing.
    ''' </summary>
    Public Overloads Sub CheckRegistrationAsync(ByVal ValidKey As String, ByVal Handshake As String)
        Me.CheckRegistrationAsync(ValidKey, Handshake, Nothing)
    End Sub
    
    ''' <summary>
    ''' Returns at once; the reply arrives later through OnCheckRegistrationOperationCompleted.
    ''' userState travels unchanged to the event's UserState and is the key CancelAsync uses to find
    ''' this call, so concurrent calls that may need cancelling should each get their own object.
    ''' </summary>
    Public Overloads Sub CheckRegistrationAsync(ByVal ValidKey As String, ByVal Handshake As String, ByVal userState As Object)
        ' The delegate is built only on the first async call; later calls reuse the cached one.
        If (Me.CheckRegistrationOperationCompleted Is Nothing) Then
            Me.CheckRegistrationOperationCompleted = AddressOf Me.OnCheckRegistrationOperationCompleted
        End If
        ' Because the callback is a SendOrPostCallback, InvokeAsync delivers completion through
        ' the synchronization context captured when the call started, so a call begun on a UI
        ' thread reports back on that thread.
        Me.InvokeAsync("CheckRegistration", New Object() {ValidKey, Handshake}, Me.CheckRegistrationOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Receives the InvokeCompletedEventArgs boxed as Object. CheckRegistrationCompletedEvent is
    ''' the hidden delegate field VB creates for the event; when no handler is attached, the reply,
    ''' including any error, is discarded without notice.
    ''' </summary>
    Private Sub OnCheckRegistrationOperationCompleted(ByVal arg As Object)
        If (Not (Me.CheckRegistrationCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Hands over the whole results array together with the error, cancel flag and
            ' userState; the result sits at index 0 of that array, just as in the synchronous
            ' call.
            RaiseEvent CheckRegistrationCompleted(Me, New CheckRegistrationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Sends four values in the order encemail, encusername, sendnewsletter, site, with the Boolean
    ''' written as an XML boolean. Element 0 of the reply comes back as a String, and CType leaves
    ''' Nothing as Nothing if the reply carries no value.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CreateTrialKey", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function CreateTrialKey(ByVal encemail As String, ByVal encusername As String, ByVal sendnewsletter As Boolean, ByVal site As String) As String
        Dim results() As Object = Me.Invoke("CreateTrialKey", New Object() {encemail, encusername, sendnewsletter, site})
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub CreateTrialKeyAsync(ByVal encemail As String, ByVal encusername As String, ByVal sendnewsletter As Boolean, ByVal site As String)
        Me.CreateTrialKeyAsync(encemail, encusername, sendnewsletter, site, Nothing)
    End Sub
    
    ''' <summary>
    ''' The array must list the same four values in the same order as the synchronous call, because
    ''' Invoke maps each value to a request element by its position, not by the variable's name.
    ''' </summary>
    Public Overloads Sub CreateTrialKeyAsync(ByVal encemail As String, ByVal encusername As String, ByVal sendnewsletter As Boolean, ByVal site As String, ByVal userState As Object)
        If (Me.CreateTrialKeyOperationCompleted Is Nothing) Then
            Me.CreateTrialKeyOperationCompleted = AddressOf Me.OnCreateTrialKeyOperationCompleted
        End If
        Me.InvokeAsync("CreateTrialKey", New Object() {encemail, encusername, sendnewsletter, site}, Me.CreateTrialKeyOperationCompleted, userState)
    End Sub
    
    Private Sub OnCreateTrialKeyOperationCompleted(ByVal arg As Object)
        If (Not (Me.CreateTrialKeyCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent CreateTrialKeyCompleted(Me, New CreateTrialKeyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Has no return value, yet Invoke still blocks until the server answers and throws on an error
    ''' reply; the array it returns is simply not used.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WriteOperation", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Sub WriteOperation(ByVal source As String, ByVal issetup As Boolean)
        Me.Invoke("WriteOperation", New Object() {source, issetup})
    End Sub
    
    Public Overloads Sub WriteOperationAsync(ByVal source As String, ByVal issetup As Boolean)
        Me.WriteOperationAsync(source, issetup, Nothing)
    End Sub
    
    Public Overloads Sub WriteOperationAsync(ByVal source As String, ByVal issetup As Boolean, ByVal userState As Object)
        If (Me.WriteOperationOperationCompleted Is Nothing) Then
            Me.WriteOperationOperationCompleted = AddressOf Me.OnWriteOperationOperationCompleted
        End If
        Me.InvokeAsync("WriteOperation", New Object() {source, issetup}, Me.WriteOperationOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' With no return value there is nothing to wrap, so the results array is dropped and only the
    ''' error, cancel flag and userState reach the event.
    ''' </summary>
    Private Sub OnWriteOperationOperationCompleted(ByVal arg As Object)
        If (Not (Me.WriteOperationCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent WriteOperationCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Eight values go out in this order: encemail, encname, ip, subscribe, mbId, softVer,
    ''' countryId, phoneNumber. Every one except subscribe is a String, so countryId is sent as
    ''' text.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RegistrationForm", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Sub RegistrationForm(ByVal encemail As String, ByVal encname As String, ByVal ip As String, ByVal subscribe As Boolean, ByVal mbId As String, ByVal softVer As String, ByVal countryId As String, ByVal phoneNumber As String)
        Me.Invoke("RegistrationForm", New Object() {encemail, encname, ip, subscribe, mbId, softVer, countryId, phoneNumber})
    End Sub
    
    Public Overloads Sub RegistrationFormAsync(ByVal encemail As String, ByVal encname As String, ByVal ip As String, ByVal subscribe As Boolean, ByVal mbId As String, ByVal softVer As String, ByVal countryId As String, ByVal phoneNumber As String)
        Me.RegistrationFormAsync(encemail, encname, ip, subscribe, mbId, softVer, countryId, phoneNumber, Nothing)
    End Sub
    
    Public Overloads Sub RegistrationFormAsync(ByVal encemail As String, ByVal encname As String, ByVal ip As String, ByVal subscribe As Boolean, ByVal mbId As String, ByVal softVer As String, ByVal countryId As String, ByVal phoneNumber As String, ByVal userState As Object)
        If (Me.RegistrationFormOperationCompleted Is Nothing) Then
            Me.RegistrationFormOperationCompleted = AddressOf Me.OnRegistrationFormOperationCompleted
        End If
        ' The eight-element array must keep exactly the parameter order of RegistrationForm above;
        ' swapping two String arguments would not fail to compile, it would silently send each
        ' value under the other's element name.
        Me.InvokeAsync("RegistrationForm", New Object() {encemail, encname, ip, subscribe, mbId, softVer, countryId, phoneNumber}, Me.RegistrationFormOperationCompleted, userState)
    End Sub
    
    Private Sub OnRegistrationFormOperationCompleted(ByVal arg As Object)
        If (Not (Me.RegistrationFormCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent RegistrationFormCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Takes the same eight values as RegistrationForm in the same order, with company and website
    ''' as the ninth and tenth. It calls a separate server operation rather than RegistrationForm
    ''' with extra fields.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ProRegistrationForm", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Sub ProRegistrationForm(ByVal encemail As String, ByVal encname As String, ByVal ip As String, ByVal subscribe As Boolean, ByVal mbId As String, ByVal softVer As String, ByVal countryId As String, ByVal phoneNumber As String, ByVal company As String, ByVal website As String)
        Me.Invoke("ProRegistrationForm", New Object() {encemail, encname, ip, subscribe, mbId, softVer, countryId, phoneNumber, company, website})
    End Sub
    
    Public Overloads Sub ProRegistrationFormAsync(ByVal encemail As String, ByVal encname As String, ByVal ip As String, ByVal subscribe As Boolean, ByVal mbId As String, ByVal softVer As String, ByVal countryId As String, ByVal phoneNumber As String, ByVal company As String, ByVal website As String)
        Me.ProRegistrationFormAsync(encemail, encname, ip, subscribe, mbId, softVer, countryId, phoneNumber, company, website, Nothing)
    End Sub
    
    Public Overloads Sub ProRegistrationFormAsync(ByVal encemail As String, ByVal encname As String, ByVal ip As String, ByVal subscribe As Boolean, ByVal mbId As String, ByVal softVer As String, ByVal countryId As String, ByVal phoneNumber As String, ByVal company As String, ByVal website As String, ByVal userState As Object)
        If (Me.ProRegistrationFormOperationCompleted Is Nothing) Then
            Me.ProRegistrationFormOperationCompleted = AddressOf Me.OnProRegistrationFormOperationCompleted
        End If
        ' Ten elements, the last two being company and website; the first eight line up with
        ' RegistrationForm's array.
        Me.InvokeAsync("ProRegistrationForm", New Object() {encemail, encname, ip, subscribe, mbId, softVer, countryId, phoneNumber, company, website}, Me.ProRegistrationFormOperationCompleted, userState)
    End Sub
    
    Private Sub OnProRegistrationFormOperationCompleted(ByVal arg As Object)
        If (Not (Me.ProRegistrationFormCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent ProRegistrationFormCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Sends ip, mbId and softVer as strings followed by actionId and softType as integers. This
    ''' proxy passes the integers through unchanged, checks no range, and returns nothing.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InserUserAction", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Sub InserUserAction(ByVal ip As String, ByVal mbId As String, ByVal softVer As String, ByVal actionId As Integer, ByVal softType As Integer)
        Me.Invoke("InserUserAction", New Object() {ip, mbId, softVer, actionId, softType})
    End Sub
    
    Public Overloads Sub InserUserActionAsync(ByVal ip As String, ByVal mbId As String, ByVal softVer As String, ByVal actionId As Integer, ByVal softType As Integer)
        Me.InserUserActionAsync(ip, mbId, softVer, actionId, softType, Nothing)
    End Sub
    
    Public Overloads Sub InserUserActionAsync(ByVal ip As String, ByVal mbId As String, ByVal softVer As String, ByVal actionId As Integer, ByVal softType As Integer, ByVal userState As Object)
        If (Me.InserUserActionOperationCompleted Is Nothing) Then
            Me.InserUserActionOperationCompleted = AddressOf Me.OnInserUserActionOperationCompleted
        End If
        ' The two integers are boxed into the Object array and unboxed by the serializer, so their
        ' order after softVer must match the method's signature.
        Me.InvokeAsync("InserUserAction", New Object() {ip, mbId, softVer, actionId, softType}, Me.InserUserActionOperationCompleted, userState)
    End Sub
    
    Private Sub OnInserUserActionOperationCompleted(ByVal arg As Object)
        If (Not (Me.InserUserActionCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent InserUserActionCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Sends the caller's version string and returns the server's Boolean from element 0. If that
    ''' element were Nothing, CType would yield False, which is indistinguishable from a genuine
    ''' False reply.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckNewVersion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function CheckNewVersion(ByVal userVersion As String) As Boolean
        Dim results() As Object = Me.Invoke("CheckNewVersion", New Object() {userVersion})
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub CheckNewVersionAsync(ByVal userVersion As String)
        Me.CheckNewVersionAsync(userVersion, Nothing)
    End Sub
    
    Public Overloads Sub CheckNewVersionAsync(ByVal userVersion As String, ByVal userState As Object)
        If (Me.CheckNewVersionOperationCompleted Is Nothing) Then
            Me.CheckNewVersionOperationCompleted = AddressOf Me.OnCheckNewVersionOperationCompleted
        End If
        ' Completion arrives through OnCheckNewVersionOperationCompleted, which passes the raw
        ' results array on; the Boolean is again at index 0.
        Me.InvokeAsync("CheckNewVersion", New Object() {userVersion}, Me.CheckNewVersionOperationCompleted, userState)
    End Sub
    
    Private Sub OnCheckNewVersionOperationCompleted(ByVal arg As Object)
        If (Not (Me.CheckNewVersionCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent CheckNewVersionCompleted(Me, New CheckNewVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Same shape as CheckNewVersion but aimed at a different server operation. Its parameter is
    ''' named clientVersion, so under wrapped style the request element is named differently too.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ProCheckNewVersion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function ProCheckNewVersion(ByVal clientVersion As String) As Boolean
        Dim results() As Object = Me.Invoke("ProCheckNewVersion", New Object() {clientVersion})
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub ProCheckNewVersionAsync(ByVal clientVersion As String)
        Me.ProCheckNewVersionAsync(clientVersion, Nothing)
    End Sub
    
    Public Overloads Sub ProCheckNewVersionAsync(ByVal clientVersion As String, ByVal userState As Object)
        If (Me.ProCheckNewVersionOperationCompleted Is Nothing) Then
            Me.ProCheckNewVersionOperationCompleted = AddressOf Me.OnProCheckNewVersionOperationCompleted
        End If
        Me.InvokeAsync("ProCheckNewVersion", New Object() {clientVersion}, Me.ProCheckNewVersionOperationCompleted, userState)
    End Sub
    
    Private Sub OnProCheckNewVersionOperationCompleted(ByVal arg As Object)
        If (Not (Me.ProCheckNewVersionCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent ProCheckNewVersionCompleted(Me, New ProCheckNewVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Sends an empty request and gets two strings back: the return value from element 0 and
    ''' verDescription from element 1, since Invoke places each ByRef output after the return value.
    ''' Whatever verDescription held on entry is overwritten and never sent, because the argument
    ''' array is empty.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetNewVersionProperties", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetNewVersionProperties(ByRef verDescription As String) As String
        ' New Object(-1) {} is a zero-length array, because VB array bounds are upper bounds and
        ' -1 leaves no elements.
        Dim results() As Object = Me.Invoke("GetNewVersionProperties", New Object(-1) {})
        verDescription = CType(results(1),String)
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub GetNewVersionPropertiesAsync()
        Me.GetNewVersionPropertiesAsync(Nothing)
    End Sub
    
    ''' <summary>
    ''' The async form has no ByRef parameter; both strings reach a listener only inside the results
    ''' array passed to the event args, at indexes 0 and 1.
    ''' </summary>
    Public Overloads Sub GetNewVersionPropertiesAsync(ByVal userState As Object)
        If (Me.GetNewVersionPropertiesOperationCompleted Is Nothing) Then
            Me.GetNewVersionPropertiesOperationCompleted = AddressOf Me.OnGetNewVersionPropertiesOperationCompleted
        End If
        Me.InvokeAsync("GetNewVersionProperties", New Object(-1) {}, Me.GetNewVersionPropertiesOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetNewVersionPropertiesOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetNewVersionPropertiesCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetNewVersionPropertiesCompleted(Me, New GetNewVersionPropertiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Mirrors GetNewVersionProperties against a separate server operation with the same index
    ''' rule: return value at 0, verDescription at 1. Any further elements in the results array are
    ''' ignored.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ProGetNewVersionProperties", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function ProGetNewVersionProperties(ByRef verDescription As String) As String
        Dim results() As Object = Me.Invoke("ProGetNewVersionProperties", New Object(-1) {})
        verDescription = CType(results(1),String)
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub ProGetNewVersionPropertiesAsync()
        Me.ProGetNewVersionPropertiesAsync(Nothing)
    End Sub
    
    Public Overloads Sub ProGetNewVersionPropertiesAsync(ByVal userState As Object)
        If (Me.ProGetNewVersionPropertiesOperationCompleted Is Nothing) Then
            Me.ProGetNewVersionPropertiesOperationCompleted = AddressOf Me.OnProGetNewVersionPropertiesOperationCompleted
        End If
        ' Like its non-Pro counterpart, it starts the call with an empty argument array and has no
        ' way to pass in a description.
        Me.InvokeAsync("ProGetNewVersionProperties", New Object(-1) {}, Me.ProGetNewVersionPropertiesOperationCompleted, userState)
    End Sub
    
    Private Sub OnProGetNewVersionPropertiesOperationCompleted(ByVal arg As Object)
        If (Not (Me.ProGetNewVersionPropertiesCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent ProGetNewVersionPropertiesCompleted(Me, New ProGetNewVersionPropertiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Element 0 of the reply is cast to a System.Data.DataSet, which the XML serializer rebuilds
    ''' from the schema and rows in the response. CType throws InvalidCastException if that element
    ''' holds another type, while a Nothing element comes back as Nothing, so callers should check
    ''' before reading Tables.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetSale", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetSale() As System.Data.DataSet
        Dim results() As Object = Me.Invoke("GetSale", New Object(-1) {})
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    Public Overloads Sub GetSaleAsync()
        Me.GetSaleAsync(Nothing)
    End Sub
    
    ''' <summary>
    ''' A second GetSaleAsync may start before the first completes; each finishes with its own
    ''' GetSaleCompleted event, and the handler can tell them apart only by UserState.
    ''' </summary>
    Public Overloads Sub GetSaleAsync(ByVal userState As Object)
        If (Me.GetSaleOperationCompleted Is Nothing) Then
            Me.GetSaleOperationCompleted = AddressOf Me.OnGetSaleOperationCompleted
        End If
        Me.InvokeAsync("GetSale", New Object(-1) {}, Me.GetSaleOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetSaleOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetSaleCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetSaleCompleted(Me, New GetSaleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Same request and result handling as GetSale, sent to the separate ProGetSale server
    ''' operation.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ProGetSale", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function ProGetSale() As System.Data.DataSet
        Dim results() As Object = Me.Invoke("ProGetSale", New Object(-1) {})
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    Public Overloads Sub ProGetSaleAsync()
        Me.ProGetSaleAsync(Nothing)
    End Sub
    
    Public Overloads Sub ProGetSaleAsync(ByVal userState As Object)
        If (Me.ProGetSaleOperationCompleted Is Nothing) Then
            Me.ProGetSaleOperationCompleted = AddressOf Me.OnProGetSaleOperationCompleted
        End If
        Me.InvokeAsync("ProGetSale", New Object(-1) {}, Me.ProGetSaleOperationCompleted, userState)
    End Sub
    
    Private Sub OnProGetSaleOperationCompleted(ByVal arg As Object)
        If (Not (Me.ProGetSaleCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent ProGetSaleCompleted(Me, New ProGetSaleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Another empty request returning a DataSet from element 0, through its own server operation.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetSaleSystray", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetSaleSystray() As System.Data.DataSet
        Dim results() As Object = Me.Invoke("GetSaleSystray", New Object(-1) {})
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    Public Overloads Sub GetSaleSystrayAsync()
        Me.GetSaleSystrayAsync(Nothing)
    End Sub
    
    Public Overloads Sub GetSaleSystrayAsync(ByVal userState As Object)
        If (Me.GetSaleSystrayOperationCompleted Is Nothing) Then
            Me.GetSaleSystrayOperationCompleted = AddressOf Me.OnGetSaleSystrayOperationCompleted
        End If
        ' Uses its own cached delegate and event, so handlers attached to GetSaleCompleted never
        ' see this call's reply.
        Me.InvokeAsync("GetSaleSystray", New Object(-1) {}, Me.GetSaleSystrayOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetSaleSystrayOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetSaleSystrayCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetSaleSystrayCompleted(Me, New GetSaleSystrayCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Pairs with GetSaleSystray the way ProGetSale pairs with GetSale: identical handling,
    ''' different server operation.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ProGetSaleSystray", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function ProGetSaleSystray() As System.Data.DataSet
        Dim results() As Object = Me.Invoke("ProGetSaleSystray", New Object(-1) {})
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    Public Overloads Sub ProGetSaleSystrayAsync()
        Me.ProGetSaleSystrayAsync(Nothing)
    End Sub
    
    Public Overloads Sub ProGetSaleSystrayAsync(ByVal userState As Object)
        If (Me.ProGetSaleSystrayOperationCompleted Is Nothing) Then
            Me.ProGetSaleSystrayOperationCompleted = AddressOf Me.OnProGetSaleSystrayOperationCompleted
        End If
        Me.InvokeAsync("ProGetSaleSystray", New Object(-1) {}, Me.ProGetSaleSystrayOperationCompleted, userState)
    End Sub
    
    Private Sub OnProGetSaleSystrayOperationCompleted(ByVal arg As Object)
        If (Not (Me.ProGetSaleSystrayCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent ProGetSaleSystrayCompleted(Me, New ProGetSaleSystrayCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Returns the server's DataSet from element 0. Nothing here caches it, so each call makes a
    ''' fresh round trip.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCountries", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetCountries() As System.Data.DataSet
        Dim results() As Object = Me.Invoke("GetCountries", New Object(-1) {})
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    Public Overloads Sub GetCountriesAsync()
        Me.GetCountriesAsync(Nothing)
    End Sub
    
    Public Overloads Sub GetCountriesAsync(ByVal userState As Object)
        If (Me.GetCountriesOperationCompleted Is Nothing) Then
            Me.GetCountriesOperationCompleted = AddressOf Me.OnGetCountriesOperationCompleted
        End If
        ' The DataSet reaches the event through GetCountriesCompletedEventArgs, built from the raw
        ' results array.
        Me.InvokeAsync("GetCountries", New Object(-1) {}, Me.GetCountriesOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetCountriesOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetCountriesCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetCountriesCompleted(Me, New GetCountriesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Sends ip followed by three Booleans in the order tb, hp, se, and returns nothing. The three
    ''' Booleans share one type, so swapping two of them is not caught at compile time.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/InsertBabylonInstallation", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Sub InsertBabylonInstallation(ByVal ip As String, ByVal tb As Boolean, ByVal hp As Boolean, ByVal se As Boolean)
        Me.Invoke("InsertBabylonInstallation", New Object() {ip, tb, hp, se})
    End Sub
    
    Public Overloads Sub InsertBabylonInstallationAsync(ByVal ip As String, ByVal tb As Boolean, ByVal hp As Boolean, ByVal se As Boolean)
        Me.InsertBabylonInstallationAsync(ip, tb, hp, se, Nothing)
    End Sub
    
    Public Overloads Sub InsertBabylonInstallationAsync(ByVal ip As String, ByVal tb As Boolean, ByVal hp As Boolean, ByVal se As Boolean, ByVal userState As Object)
        If (Me.InsertBabylonInstallationOperationCompleted Is Nothing) Then
            Me.InsertBabylonInstallationOperationCompleted = AddressOf Me.OnInsertBabylonInstallationOperationCompleted
        End If
        Me.InvokeAsync("InsertBabylonInstallation", New Object() {ip, tb, hp, se}, Me.InsertBabylonInstallationOperationCompleted, userState)
    End Sub
    
    Private Sub OnInsertBabylonInstallationOperationCompleted(ByVal arg As Object)
        If (Not (Me.InsertBabylonInstallationCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' As with the other Sub operations, only the error, cancel flag and userState are
            ' forwarded.
            RaiseEvent InsertBabylonInstallationCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Sends the licenseKey string and returns element 0 as a Boolean; as with CheckNewVersion, an
    ''' empty slot converts to False.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckLicenseValidity", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function CheckLicenseValidity(ByVal licenseKey As String) As Boolean
        Dim results() As Object = Me.Invoke("CheckLicenseValidity", New Object() {licenseKey})
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub CheckLicenseValidityAsync(ByVal licenseKey As String)
        Me.CheckLicenseValidityAsync(licenseKey, Nothing)
    End Sub
    
    Public Overloads Sub CheckLicenseValidityAsync(ByVal licenseKey As String, ByVal userState As Object)
        If (Me.CheckLicenseValidityOperationCompleted Is Nothing) Then
            Me.CheckLicenseValidityOperationCompleted = AddressOf Me.OnCheckLicenseValidityOperationCompleted
        End If
        ' The single-element array carries only licenseKey; the Boolean answer reaches listeners
        ' at index 0 of the event's results.
        Me.InvokeAsync("CheckLicenseValidity", New Object() {licenseKey}, Me.CheckLicenseValidityOperationCompleted, userState)
    End Sub
    
    Private Sub OnCheckLicenseValidityOperationCompleted(ByVal arg As Object)
        If (Not (Me.CheckLicenseValidityCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent CheckLicenseValidityCompleted(Me, New CheckLicenseValidityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Makes the base class's cancellation callable on this proxy. It targets the pending call that
    ''' was started with this same userState object.
    ''' </summary>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        MyBase.CancelAsync(userState)
    End Sub
    
    Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
        ' A Nothing or empty address counts as not local, so it never reaches the Uri constructor.
        If ((url Is Nothing)  _
                    OrElse (url Is String.Empty)) Then
            Return false
        End If
        ' A string that is not an absolute URI makes this constructor throw UriFormatException,
        ' which then escapes from whichever caller passed it: the Url setter or the constructor.
        Dim wsUri As System.Uri = New System.Uri(url)
        ' Uri.Port reports the scheme's default port when none is written, such as 80 for http or
        ' 443 for https, so an address with no explicit port never counts as local here.
        If ((wsUri.Port >= 1024)  _
                    AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
            Return true
        End If
        Return false
    End Function
End Class
