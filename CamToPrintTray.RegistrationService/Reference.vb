Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Partial Public Class CheckRegistrationCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Slot 0 holds the operation's return value; this type reads nothing beyond it.
    ''' </summary>
    Private results() As Object
    
    ''' <summary>
    ''' Friend limits construction to this assembly; handlers elsewhere can only read the
    ''' arguments.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        ' Error, Cancelled and UserState are fixed here by the base class and decide whether
        ' Result throws.
        MyBase.New(exception, cancelled, userState)
        ' Keeps a reference to the caller's array, not a copy, so later changes to that array
        ' show up in Result.
        Me.results = results
    End Sub
    
    '<summary>
    '<para>Gets the value returned by a call to an XML Web service method for which the asynchronous call operation was completed.</para>
    '</summary>
    Public ReadOnly Property Result() As String
        Get
            ' Throws before the array is read: a TargetInvocationException wrapping Error when
            ' the call failed, or InvalidOperationException when it was cancelled. Slot 0 is
            ' only read once this check passes.
            Me.RaiseExceptionIfNecessary
            ' A Nothing in slot 0 comes back as Nothing, so callers must test for it before
            ' using the string.
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

'<summary>
'<para>Represents the method that will handle the <see cref="M:CheckRegistrationAsync"/> operation completed event of a <see cref="T:CheckRegistration"/>.</para>
'</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
Public Delegate Sub CheckRegistrationCompletedEventHandler(ByVal sender As Object, ByVal e As CheckRegistrationCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Partial Public Class CreateTrialKeyCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '<summary>
    '<para>Gets the value returned by a call to an XML Web service method for which the asynchronous call operation was completed.</para>
    '</summary>
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            ' A Nothing in slot 0 is returned as Nothing, not as an empty string.
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

'<summary>
'<para>Represents the method that will handle the <see cref="M:CreateTrialKeyAsync"/> operation completed event of a <see cref="T:CreateTrialKey"/>.</para>
'</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
Public Delegate Sub CreateTrialKeyCompletedEventHandler(ByVal sender As Object, ByVal e As CreateTrialKeyCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Partial Public Class CheckNewVersionCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '<summary>
    '<para>Gets the value returned by a call to an XML Web service method for which the asynchronous call operation was completed.</para>
    '</summary>
    Public ReadOnly Property Result() As Boolean
        Get
            Me.RaiseExceptionIfNecessary
            ' With Option Strict Off, CType turns a Nothing in slot 0 into False, so a missing
            ' answer cannot be told apart from a real False.
            Return CType(Me.results(0),Boolean)
        End Get
    End Property
End Class

'<summary>
'<para>Represents the method that will handle the <see cref="M:CheckNewVersionAsync"/> operation completed event of a <see cref="T:CheckNewVersion"/>.</para>
'</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
Public Delegate Sub CheckNewVersionCompletedEventHandler(ByVal sender As Object, ByVal e As CheckNewVersionCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Partial Public Class ProCheckNewVersionCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '<summary>
    '<para>Gets the value returned by a call to an XML Web service method for which the asynchronous call operation was completed.</para>
    '</summary>
    Public ReadOnly Property Result() As Boolean
        Get
            Me.RaiseExceptionIfNecessary
            ' A Nothing in slot 0 converts to False here, the same value as a negative answer.
            Return CType(Me.results(0),Boolean)
        End Get
    End Property
End Class

'<summary>
'<para>Represents the method that will handle the <see cref="M:ProCheckNewVersionAsync"/> operation completed event of a <see cref="T:ProCheckNewVersion"/>.</para>
'</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
Public Delegate Sub ProCheckNewVersionCompletedEventHandler(ByVal sender As Object, ByVal e As ProCheckNewVersionCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Partial Public Class GetNewVersionPropertiesCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    ''' <summary>
    ''' Both properties of this type read from this one array, so the slot order here decides
    ''' which value each of them returns.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '<summary>
    '<para>Gets the value returned by a call to an XML Web service method for which the asynchronous call operation was completed.</para>
    '</summary>
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            ' Slot 0 is the return value; the description lives separately in slot 1.
            Return CType(Me.results(0),String)
        End Get
    End Property
    
    Public ReadOnly Property verDescription() As String
        Get
            ' Runs the same error and cancellation check as Result, so this property also
            ' throws on a failed or cancelled call, even if Result was never read.
            Me.RaiseExceptionIfNecessary
            ' The description is read from the second slot, after the return value in slot 0.
            ' The results array must hold at least two elements, or this read throws
            ' IndexOutOfRangeException.
            Return CType(Me.results(1),String)
        End Get
    End Property
End Class

'<summary>
'<para>Represents the method that will handle the <see cref="M:GetNewVersionPropertiesAsync"/> operation completed event of a <see cref="T:GetNewVersionProperties"/>.</para>
'</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
Public Delegate Sub GetNewVersionPropertiesCompletedEventHandler(ByVal sender As Object, ByVal e As GetNewVersionPropertiesCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Partial Public Class ProGetNewVersionPropertiesCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    ''' <summary>
    ''' Slot 0 feeds Result and slot 1 feeds verDescription; the two must stay in that order.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '<summary>
    '<para>Gets the value returned by a call to an XML Web service method for which the asynchronous call operation was completed.</para>
    '</summary>
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            ' Slot 0 is the return value; the description lives separately in slot 1.
            Return CType(Me.results(0),String)
        End Get
    End Property
    
    Public ReadOnly Property verDescription() As String
        Get
            ' As in Result, a failed or cancelled call throws here before the array is
            ' touched.
            Me.RaiseExceptionIfNecessary
            ' Slot 1 follows the return value in slot 0. An array shorter than two elements
            ' makes this read throw IndexOutOfRangeException.
            Return CType(Me.results(1),String)
        End Get
    End Property
End Class

'<summary>
'<para>Represents the method that will handle the <see cref="M:ProGetNewVersionPropertiesAsync"/> operation completed event of a <see cref="T:ProGetNewVersionProperties"/>.</para>
'</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
Public Delegate Sub ProGetNewVersionPropertiesCompletedEventHandler(ByVal sender As Object, ByVal e As ProGetNewVersionPropertiesCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Partial Public Class GetSaleCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '<summary>
    '<para>Gets the value returned by a call to an XML Web service method for which the asynchronous call operation was completed.</para>
    '</summary>
    Public ReadOnly Property Result() As System.Data.DataSet
        Get
            ' Every read of Result repeats this check, so each access throws again on a failed
            ' or cancelled call.
            Me.RaiseExceptionIfNecessary
            ' The cast to DataSet is a reference conversion: a Nothing slot returns Nothing,
            ' and an object of any other type throws InvalidCastException.
            Return CType(Me.results(0),System.Data.DataSet)
        End Get
    End Property
End Class

'<summary>
'<para>Represents the method that will handle the <see cref="M:GetSaleAsync"/> operation completed event of a <see cref="T:GetSale"/>.</para>
'</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
Public Delegate Sub GetSaleCompletedEventHandler(ByVal sender As Object, ByVal e As GetSaleCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Partial Public Class ProGetSaleCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '<summary>
    '<para>Gets the value returned by a call to an XML Web service method for which the asynchronous call operation was completed.</para>
    '</summary>
    Public ReadOnly Property Result() As System.Data.DataSet
        Get
            Me.RaiseExceptionIfNecessary
            ' A Nothing slot returns Nothing; an object that is not a DataSet throws
            ' InvalidCastException.
            Return CType(Me.results(0),System.Data.DataSet)
        End Get
    End Property
End Class

'<summary>
'<para>Represents the method that will handle the <see cref="M:ProGetSaleAsync"/> operation completed event of a <see cref="T:ProGetSale"/>.</para>
'</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
Public Delegate Sub ProGetSaleCompletedEventHandler(ByVal sender As Object, ByVal e As ProGetSaleCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Partial Public Class GetSaleSystrayCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '<summary>
    '<para>Gets the value returned by a call to an XML Web service method for which the asynchronous call operation was completed.</para>
    '</summary>
    Public ReadOnly Property Result() As System.Data.DataSet
        Get
            Me.RaiseExceptionIfNecessary
            ' A Nothing slot returns Nothing; an object that is not a DataSet throws
            ' InvalidCastException.
            Return CType(Me.results(0),System.Data.DataSet)
        End Get
    End Property
End Class

'<summary>
'<para>Represents the method that will handle the <see cref="M:GetSaleSystrayAsync"/> operation completed event of a <see cref="T:GetSaleSystray"/>.</para>
'</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
Public Delegate Sub GetSaleSystrayCompletedEventHandler(ByVal sender As Object, ByVal e As GetSaleSystrayCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Partial Public Class ProGetSaleSystrayCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '<summary>
    '<para>Gets the value returned by a call to an XML Web service method for which the asynchronous call operation was completed.</para>
    '</summary>
    Public ReadOnly Property Result() As System.Data.DataSet
        Get
            Me.RaiseExceptionIfNecessary
            ' A Nothing slot returns Nothing; an object that is not a DataSet throws
            ' InvalidCastException.
            Return CType(Me.results(0),System.Data.DataSet)
        End Get
    End Property
End Class

'<summary>
'<para>Represents the method that will handle the <see cref="M:ProGetSaleSystrayAsync"/> operation completed event of a <see cref="T:ProGetSaleSystray"/>.</para>
'</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
Public Delegate Sub ProGetSaleSystrayCompletedEventHandler(ByVal sender As Object, ByVal e As ProGetSaleSystrayCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Partial Public Class GetCountriesCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '<summary>
    '<para>Gets the value returned by a call to an XML Web service method for which the asynchronous call operation was completed.</para>
    '</summary>
    Public ReadOnly Property Result() As System.Data.DataSet
        Get
            ' Every read of Result repeats this check, so each access throws again on a failed
            ' or cancelled call.
            Me.RaiseExceptionIfNecessary
            ' A Nothing slot returns Nothing, so a caller filling a country list must test for
            ' it before reading tables.
            Return CType(Me.results(0),System.Data.DataSet)
        End Get
    End Property
End Class

'<summary>
'<para>Represents the method that will handle the <see cref="M:GetCountriesAsync"/> operation completed event of a <see cref="T:GetCountries"/>.</para>
'</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
Public Delegate Sub GetCountriesCompletedEventHandler(ByVal sender As Object, ByVal e As GetCountriesCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute()>  _
Partial Public Class CheckLicenseValidityCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '<summary>
    '<para>Gets the value returned by a call to an XML Web service method for which the asynchronous call operation was completed.</para>
    '</summary>
    Public ReadOnly Property Result() As Boolean
        Get
            ' A failed or cancelled call throws here, so the False fallback below is reached
            ' only on a completed call.
            Me.RaiseExceptionIfNecessary
            ' A Nothing in slot 0 reads as False, so an empty reply looks the same as a
            ' licence reported as not valid.
            Return CType(Me.results(0),Boolean)
        End Get
    End Property
End Class

'<summary>
'<para>Represents the method that will handle the <see cref="M:CheckLicenseValidityAsync"/> operation completed event of a <see cref="T:CheckLicenseValidity"/>.</para>
'</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
Public Delegate Sub CheckLicenseValidityCompletedEventHandler(ByVal sender As Object, ByVal e As CheckLicenseValidityCompletedEventArgs)

'<summary>
'<para>Represents the method that will handle the <see cref="M:InserUserActionAsync"/> operation completed event of a <see cref="T:InserUserAction"/>.</para>
'</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
Public Delegate Sub InserUserActionCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

'<summary>
'<para>Represents the method that will handle the <see cref="M:InsertBabylonInstallationAsync"/> operation completed event of a <see cref="T:InsertBabylonInstallation"/>.</para>
'</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
Public Delegate Sub InsertBabylonInstallationCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

'<summary>
'<para>Represents the method that will handle the <see cref="M:ProRegistrationFormAsync"/> operation completed event of a <see cref="T:ProRegistrationForm"/>.</para>
'</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
Public Delegate Sub ProRegistrationFormCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

'<summary>
'<para>Represents the method that will handle the <see cref="M:RegistrationFormAsync"/> operation completed event of a <see cref="T:RegistrationForm"/>.</para>
'</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
Public Delegate Sub RegistrationFormCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

'<summary>
'<para>Represents the method that will handle the <see cref="M:WriteOperationAsync"/> operation completed event of a <see cref="T:WriteOperation"/>.</para>
'</summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
Public Delegate Sub WriteOperationCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
