' A SOAP client for a remote web service that offers a login check, two SQL query operations, a
' stored-procedure call and a template-based data fetch, and each of these returns an XmlNode.
' Each operation has a blocking method that calls Invoke and casts the first result. It also has
' an asynchronous pair that calls InvokeAsync with a cached callback, and that callback wraps the
' outcome in an operation-specific event-args object and raises the matching Completed event. The
' Url and UseDefaultCredentials wrappers share one flag, so that default credentials switched on
' for a localhost endpoint are switched off again when the client moves elsewhere, unless the
' caller set them.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace dk.lifaois.www
    
    ''' <summary>
    ''' Proxy class whose binding name and namespace, set in the attribute below, are written into
    ''' every request; all network work is done by SoapHttpClientProtocol.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="OISServiceSoap", [Namespace]:="http://LifaOIS.DK/OISService")>  _
    Public Class OISService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created on the first asynchronous CheckLogin call and reused after that; the four
        ''' callback fields below follow the same pattern for their own operations.
        ''' </summary>
        Private CheckLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        Private QueryOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Query2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ExecProcOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDatapakkeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Becomes true once a caller assigns UseDefaultCredentials, or when the constructor's URL
        ''' is not a localhost endpoint; while it stays false, the Url setter may switch default
        ''' credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Assigned through the shadowed Url setter; MyBase.Url is still unset at this point,
            ' so the local check on the old value returns false and the address is simply stored.
            Me.Url = "https://www.lifaois.dk/oisservice/OISservice.asmx"
            ' The host of the address above is not localhost, so the Else branch runs; the flag
            ' then becomes true, and later Url changes leave UseDefaultCredentials alone.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that moving away from a localhost endpoint can undo the
        ''' credentials the constructor turned on for it.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, so the explicit-set flag stays false.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any assignment by a caller is recorded, which stops
        ''' the Url setter from overriding that choice.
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
        ''' Each of these events is raised from its operation's completion callback, and only if a
        ''' handler is attached; its args expose the XmlNode through Result.
        ''' </summary>
        Public Event CheckLoginCompleted As CheckLoginCompletedEventHandler
        
        Public Event QueryCompleted As QueryCompletedEventHandler
        
        Public Event Query2Completed As Query2CompletedEventHandler
        
        Public Event ExecProcCompleted As ExecProcCompletedEventHandler
        
        Public Event GetDatapakkeCompleted As GetDatapakkeCompletedEventHandler
        
        ''' <summary>
        ''' Blocking call; the attribute supplies the SOAP action and namespaces, and it wraps the
        ''' parameters in a literal document element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://LifaOIS.DK/OISService/CheckLogin", RequestNamespace:="http://LifaOIS.DK/OISService", ResponseNamespace:="http://LifaOIS.DK/OISService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckLogin(ByVal UID As String, ByVal PWD As String) As System.Xml.XmlNode
            ' The name passed must match this method so the base class can find its SOAP
            ' attributes, and the array order must follow the parameter order.
            Dim results() As Object = Me.Invoke("CheckLogin", New Object() {UID, PWD})
            ' Element 0 holds the service's return value, and the cast fails if the response
            ' carried anything other than an XmlNode.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        ''' <summary>
        ''' Convenience overload with no user state, so the completion event reports Nothing as
        ''' UserState.
        ''' </summary>
        Public Overloads Sub CheckLoginAsync(ByVal UID As String, ByVal PWD As String)
            Me.CheckLoginAsync(UID, PWD, Nothing)
        End Sub
        
        Public Overloads Sub CheckLoginAsync(ByVal UID As String, ByVal PWD As String, ByVal userState As Object)
            ' Builds the delegate only once, so repeated asynchronous calls share the same
            ' callback instance.
            If (Me.CheckLoginOperationCompleted Is Nothing) Then
                Me.CheckLoginOperationCompleted = AddressOf Me.OnCheckLoginOperationCompleted
            End If
            ' Returns at once; the XmlNode or the error arrives later through CheckLoginCompleted,
            ' tagged with userState.
            Me.InvokeAsync("CheckLogin", New Object() {UID, PWD}, Me.CheckLoginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Target of the async callback; arg is the InvokeCompletedEventArgs that the base class
        ''' built for this call.
        ''' </summary>
        Private Sub OnCheckLoginOperationCompleted(ByVal arg As Object)
            ' CheckLoginCompletedEvent is the hidden backing field VB creates for the event; when
            ' it is Nothing, no handler is attached and the outcome is dropped.
            If (Not (Me.CheckLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes results, error, cancellation and user state through unchanged, so the
                ' handler reads the value from Result, which rethrows any failure.
                RaiseEvent CheckLoginCompleted(Me, New CheckLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the caller's SQL text and Meta string with the UID and PWD credentials, and
        ''' returns the service's XmlNode answer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://LifaOIS.DK/OISService/Query", RequestNamespace:="http://LifaOIS.DK/OISService", ResponseNamespace:="http://LifaOIS.DK/OISService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Query(ByVal UID As String, ByVal PWD As String, ByVal SQL As String, ByVal Meta As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("Query", New Object() {UID, PWD, SQL, Meta})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub QueryAsync(ByVal UID As String, ByVal PWD As String, ByVal SQL As String, ByVal Meta As String)
            Me.QueryAsync(UID, PWD, SQL, Meta, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-callback and InvokeAsync pattern as CheckLoginAsync, with four arguments in
        ''' parameter order.
        ''' </summary>
        Public Overloads Sub QueryAsync(ByVal UID As String, ByVal PWD As String, ByVal SQL As String, ByVal Meta As String, ByVal userState As Object)
            If (Me.QueryOperationCompleted Is Nothing) Then
                Me.QueryOperationCompleted = AddressOf Me.OnQueryOperationCompleted
            End If
            Me.InvokeAsync("Query", New Object() {UID, PWD, SQL, Meta}, Me.QueryOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises QueryCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnQueryOperationCompleted(ByVal arg As Object)
            If (Not (Me.QueryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent QueryCompleted(Me, New QueryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike Query, it sends a connection string in place of UID and PWD; the other arguments
        ''' pass through unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://LifaOIS.DK/OISService/Query2", RequestNamespace:="http://LifaOIS.DK/OISService", ResponseNamespace:="http://LifaOIS.DK/OISService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Query2(ByVal ConnectString As String, ByVal SQL As String, ByVal Meta As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("Query2", New Object() {ConnectString, SQL, Meta})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub Query2Async(ByVal ConnectString As String, ByVal SQL As String, ByVal Meta As String)
            Me.Query2Async(ConnectString, SQL, Meta, Nothing)
        End Sub
        
        ''' <summary>
        ''' The array holds three elements in the order ConnectString, SQL, Meta, matching the
        ''' blocking method.
        ''' </summary>
        Public Overloads Sub Query2Async(ByVal ConnectString As String, ByVal SQL As String, ByVal Meta As String, ByVal userState As Object)
            If (Me.Query2OperationCompleted Is Nothing) Then
                Me.Query2OperationCompleted = AddressOf Me.OnQuery2OperationCompleted
            End If
            Me.InvokeAsync("Query2", New Object() {ConnectString, SQL, Meta}, Me.Query2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises Query2Completed only when a handler is attached.
        ''' </summary>
        Private Sub OnQuery2OperationCompleted(ByVal arg As Object)
            If (Not (Me.Query2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Query2Completed(Me, New Query2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a procedure name and its Par string with the credentials, and returns the XmlNode
        ''' the service sends back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://LifaOIS.DK/OISService/ExecProc", RequestNamespace:="http://LifaOIS.DK/OISService", ResponseNamespace:="http://LifaOIS.DK/OISService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ExecProc(ByVal UID As String, ByVal PWD As String, ByVal Proc As String, ByVal Par As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("ExecProc", New Object() {UID, PWD, Proc, Par})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub ExecProcAsync(ByVal UID As String, ByVal PWD As String, ByVal Proc As String, ByVal Par As String)
            Me.ExecProcAsync(UID, PWD, Proc, Par, Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues ExecProc through InvokeAsync and delivers the outcome through ExecProcCompleted.
        ''' </summary>
        Public Overloads Sub ExecProcAsync(ByVal UID As String, ByVal PWD As String, ByVal Proc As String, ByVal Par As String, ByVal userState As Object)
            If (Me.ExecProcOperationCompleted Is Nothing) Then
                Me.ExecProcOperationCompleted = AddressOf Me.OnExecProcOperationCompleted
            End If
            Me.InvokeAsync("ExecProc", New Object() {UID, PWD, Proc, Par}, Me.ExecProcOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ExecProcCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnExecProcOperationCompleted(ByVal arg As Object)
            If (Not (Me.ExecProcCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ExecProcCompleted(Me, New ExecProcCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a Template name and its Par string with the credentials, and returns the XmlNode
        ''' the service sends back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://LifaOIS.DK/OISService/GetDatapakke", RequestNamespace:="http://LifaOIS.DK/OISService", ResponseNamespace:="http://LifaOIS.DK/OISService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDatapakke(ByVal UID As String, ByVal PWD As String, ByVal Template As String, ByVal Par As String) As System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("GetDatapakke", New Object() {UID, PWD, Template, Par})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub GetDatapakkeAsync(ByVal UID As String, ByVal PWD As String, ByVal Template As String, ByVal Par As String)
            Me.GetDatapakkeAsync(UID, PWD, Template, Par, Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues GetDatapakke through InvokeAsync and delivers the outcome through
        ''' GetDatapakkeCompleted.
        ''' </summary>
        Public Overloads Sub GetDatapakkeAsync(ByVal UID As String, ByVal PWD As String, ByVal Template As String, ByVal Par As String, ByVal userState As Object)
            If (Me.GetDatapakkeOperationCompleted Is Nothing) Then
                Me.GetDatapakkeOperationCompleted = AddressOf Me.OnGetDatapakkeOperationCompleted
            End If
            Me.InvokeAsync("GetDatapakke", New Object() {UID, PWD, Template, Par}, Me.GetDatapakkeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GetDatapakkeCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnGetDatapakkeOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDatapakkeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDatapakkeCompleted(Me, New GetDatapakkeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending asynchronous call that was started with this userState; the call's
        ''' Completed event then reports Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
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
    
    ''' <summary>
    ''' Result holder for an asynchronous CheckLogin call; the four classes below do the same job
    ''' for the other operations.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckLoginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The object array from InvokeCompletedEventArgs; element 0 is the operation's return
        ''' value.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, such as the proxy's callback, can create it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Throws if the call failed or was cancelled, so reading Result never gives a
                ' value for an unsuccessful call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class QueryCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                Me.RaiseExceptionIfNecessary
                ' Reached only after RaiseExceptionIfNecessary has passed; element 0 is cast back
                ' to XmlNode.
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Query2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Throws if the Query2 call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ExecProcCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Throws if the ExecProc call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDatapakkeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Throws if the GetDatapakke call failed or was cancelled, before element 0 is
                ' cast.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
End Namespace
