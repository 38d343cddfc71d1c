Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


''' <summary>
''' The client of the web service. Its Url is the setting ServisUrl of the program's App.config.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="ServisSoap", [Namespace]:="http://tempuri.org/")>  _
Partial Public Class Servis
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    Private BazaPostojiOperationCompleted As System.Threading.SendOrPostCallback
    
    Private obaviSQLkomanduOperationCompleted As System.Threading.SendOrPostCallback
    
    Public Sub New()
        MyBase.New
        Me.Url = System.Configuration.ConfigurationManager.AppSettings("ServisUrl")
    End Sub
    
    Public Event BazaPostojiCompleted As BazaPostojiCompletedEventHandler
    
    Public Event obaviSQLkomanduCompleted As obaviSQLkomanduCompletedEventHandler
    
    '''<summary>Whether the database ImeBaze exists.</summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/BazaPostoji", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function BazaPostoji(ByVal ImeBaze As String) As String
        Dim results() As Object = Me.Invoke("BazaPostoji", New Object() {ImeBaze})
        Return CType(results(0),String)
    End Function
    
    Public Sub BazaPostojiAsync(ByVal ImeBaze As String)
        If (Me.BazaPostojiOperationCompleted Is Nothing) Then
            Me.BazaPostojiOperationCompleted = AddressOf Me.OnBazaPostojiOperationCompleted
        End If
        Me.InvokeAsync("BazaPostoji", New Object() {ImeBaze}, Me.BazaPostojiOperationCompleted, Nothing)
    End Sub
    
    Private Sub OnBazaPostojiOperationCompleted(ByVal arg As Object)
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        RaiseEvent BazaPostojiCompleted(Me, New BazaPostojiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
    End Sub
    
    '''<summary>Runs SQLkomanda on the database ImeBaze and answers with its result as text.</summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/obaviSQLkomandu", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function obaviSQLkomandu(ByVal ImeBaze As String, ByVal SQLkomanda As String) As String
        Dim results() As Object = Me.Invoke("obaviSQLkomandu", New Object() {ImeBaze, SQLkomanda})
        Return CType(results(0),String)
    End Function
    
    Public Sub obaviSQLkomanduAsync(ByVal ImeBaze As String, ByVal SQLkomanda As String)
        If (Me.obaviSQLkomanduOperationCompleted Is Nothing) Then
            Me.obaviSQLkomanduOperationCompleted = AddressOf Me.OnobaviSQLkomanduOperationCompleted
        End If
        Me.InvokeAsync("obaviSQLkomandu", New Object() {ImeBaze, SQLkomanda}, Me.obaviSQLkomanduOperationCompleted, Nothing)
    End Sub
    
    Private Sub OnobaviSQLkomanduOperationCompleted(ByVal arg As Object)
        Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
        RaiseEvent obaviSQLkomanduCompleted(Me, New obaviSQLkomanduCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
    End Sub
End Class

Public Delegate Sub BazaPostojiCompletedEventHandler(ByVal sender As Object, ByVal e As BazaPostojiCompletedEventArgs)

Public Delegate Sub obaviSQLkomanduCompletedEventHandler(ByVal sender As Object, ByVal e As obaviSQLkomanduCompletedEventArgs)

''' <summary>
''' Two matching classes carry the results of a finished asynchronous web-service call, one per
''' operation; the base class keeps the error, cancellation flag and caller state, and Result
''' rethrows any stored error before returning the first result as text.
''' </summary>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class obaviSQLkomanduCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Reply values in order; only index 0 is read, so an empty array makes Result throw
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private results() As Object
    
    ''' <summary>
    ''' Friend, so only code in this assembly builds these arguments when a call completes.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As String
        Get
            ' Throws here for a failed or cancelled call instead of returning whatever the
            ' array holds.
            Me.RaiseExceptionIfNecessary
            ' A Nothing element comes back as Nothing.
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

'''<remarks/>
<System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483")>  _
Public Class BazaPostojiCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Same layout as the other class: only the first element is read.
    ''' </summary>
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As String
        Get
            ' Same check as above: an error or cancellation stops the read before the array is
            ' touched.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class
