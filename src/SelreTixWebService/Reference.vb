Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SelreTixWebService
    
    ''' <summary>
    ''' SOAP client for the two service operations. Each operation has a blocking call through
    ''' Invoke and an asynchronous call through InvokeAsync. The async call's completion goes
    ''' through a private callback that raises a public event. Neither operation returns data, so a
    ''' caller only learns of success or failure: an exception from a blocking call, or the Error of
    ''' the event arguments from an async one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SelreTixWebServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class SelreTixWebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for the dataset upload, created on the first async call and reused
        ''' by every later one on this instance.
        ''' </summary>
        Private SelreTixApplicationInterfaceOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion callback for error logging, created and reused the same way as the dataset
        ''' upload callback.
        ''' </summary>
        Private SelreTixProductErrorLoggingOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Marks whether UseDefaultCredentials counts as the caller's choice, so that the Url
        ''' setter only undoes credentials that were switched on automatically.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Takes the address from application-scoped settings, so it can be changed in the
            ' configuration file without rebuilding.
            Me.Url = Global.Evlevan.My.MySettings.Default.Nabuchodonosor_SelreTixWebService_SelreTixWebService
            ' A localhost address on port 1024 or higher automatically gets the current Windows
            ' credentials, and the flag stays False so that a later move to a non-local address
            ' can undo this. Any other address leaves the credentials alone and marks them
            ' explicit, so no later Url change resets them.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Credentials are cleared only when all three of these hold: the old address was
                ' local, default credentials were switched on automatically, and the new address
                ' is not local. For example, moving from localhost port 8080 to a remote host
                ' turns them off, but moving from port 8080 to 9090 on localhost keeps them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any assignment, even of the current value, makes the setting the caller's
                ' choice, so the Url setter never changes it afterwards.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event SelreTixApplicationInterfaceCompleted As SelreTixApplicationInterfaceCompletedEventHandler
        
        '''<remarks/>
        Public Event SelreTixProductErrorLoggingCompleted As SelreTixProductErrorLoggingCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SelreTixApplicationInterface", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SelreTixApplicationInterface(ByVal oDataSet As System.Data.DataSet)
            ' Blocks until the service replies, sending the DataSet as the single wrapped
            ' parameter; a SOAP fault from the service arrives as an exception.
            Me.Invoke("SelreTixApplicationInterface", New Object() {oDataSet})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SelreTixApplicationInterfaceAsync(ByVal oDataSet As System.Data.DataSet)
            ' The completion event will report Nothing as its UserState.
            Me.SelreTixApplicationInterfaceAsync(oDataSet, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SelreTixApplicationInterfaceAsync(ByVal oDataSet As System.Data.DataSet, ByVal userState As Object)
            If (Me.SelreTixApplicationInterfaceOperationCompleted Is Nothing) Then
                Me.SelreTixApplicationInterfaceOperationCompleted = AddressOf Me.OnSelreTixApplicationInterfaceOperationCompleted
            End If
            ' Returns at once; when the call finishes, the callback is posted through the
            ' synchronization context captured here.
            Me.InvokeAsync("SelreTixApplicationInterface", New Object() {oDataSet}, Me.SelreTixApplicationInterfaceOperationCompleted, userState)
        End Sub
        
        Private Sub OnSelreTixApplicationInterfaceOperationCompleted(ByVal arg As Object)
            ' SelreTixApplicationInterfaceCompletedEvent is the backing field Visual Basic creates
            ' for the event; when no handler is attached, the outcome, including any error, is
            ' dropped.
            If (Not (Me.SelreTixApplicationInterfaceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Only Error, Cancelled and UserState are passed on, because the operation has no
                ' result.
                RaiseEvent SelreTixApplicationInterfaceCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SelreTixProductErrorLogging", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SelreTixProductErrorLogging(ByVal sProductId As String, ByVal sErrorMessage As String, ByVal sPassword As String)
            ' Sends the identifier, message and password as three wrapped string parameters in one
            ' blocking call.
            Me.Invoke("SelreTixProductErrorLogging", New Object() {sProductId, sErrorMessage, sPassword})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SelreTixProductErrorLoggingAsync(ByVal sProductId As String, ByVal sErrorMessage As String, ByVal sPassword As String)
            Me.SelreTixProductErrorLoggingAsync(sProductId, sErrorMessage, sPassword, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SelreTixProductErrorLoggingAsync(ByVal sProductId As String, ByVal sErrorMessage As String, ByVal sPassword As String, ByVal userState As Object)
            If (Me.SelreTixProductErrorLoggingOperationCompleted Is Nothing) Then
                Me.SelreTixProductErrorLoggingOperationCompleted = AddressOf Me.OnSelreTixProductErrorLoggingOperationCompleted
            End If
            ' Works like the dataset upload: the lazily created callback is reused and the call
            ' returns immediately.
            Me.InvokeAsync("SelreTixProductErrorLogging", New Object() {sProductId, sErrorMessage, sPassword}, Me.SelreTixProductErrorLoggingOperationCompleted, userState)
        End Sub
        
        Private Sub OnSelreTixProductErrorLoggingOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the outcome of the logging call is silently dropped.
            If (Not (Me.SelreTixProductErrorLoggingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SelreTixProductErrorLoggingCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending async call that was started with this same userState.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats an address as local only when its host is "localhost" in any letter case and its
        ''' port is 1024 or higher. For example, localhost on port 8080 gives True, localhost on
        ''' port 80 gives False, and another host on port 8080 gives False. Nothing or an empty
        ''' string gives False, while a non-absolute address makes the Uri constructor throw.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub SelreTixApplicationInterfaceCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
    Public Delegate Sub SelreTixProductErrorLoggingCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
End Namespace
