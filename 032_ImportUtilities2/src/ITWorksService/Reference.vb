' A SOAP client proxy for a remote import/export web service, plus the XML-serializable request
' and result classes it exchanges. The client class derives from SoapHttpClientProtocol, and every
' operation follows one pattern: a blocking method calls Invoke and casts the first response
' element, while two async overloads call InvokeAsync with a cached callback that wraps the base
' InvokeCompletedEventArgs in an operation-specific args object and raises the matching event. The
' endpoint URL is read from application settings at construction. The shadowed Url and
' UseDefaultCredentials properties share a flag, so default credentials switched on automatically
' for a local endpoint are switched off again when the URL moves away, unless the caller chose
' them. The data classes are plain property bags that XmlSerializer reads and writes in the
' service's namespace.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ITWorksService
    
    ''' <summary>
    ''' Proxy for the service's SOAP binding. The binding namespace here, and the action and
    ''' namespace strings on each method, must match what the server publishes, because the SOAP
    ''' action header and the wrapper element names are built from them. DebuggerStepThrough makes
    ''' the debugger step over these members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ITWImportExportServiceASMX_V1_0Soap", [Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Class ITWImportExportServiceASMX_V1_0
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each OperationCompleted field caches the delegate for one operation. It is created on
        ''' the first async call of that operation and reused for later calls, so no new delegate is
        ''' allocated per request.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ExportOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConvertOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ValidateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ImportOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConvertAndImportOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetExportLogMergeXSLTOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once credentials count as chosen deliberately, either by any assignment through the
        ''' UseDefaultCredentials property or by the constructor for a non-local URL. False only
        ''' while default credentials were enabled automatically for a local endpoint. The Url
        ''' setter reads it before undoing that automatic choice.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' This goes through the shadowed Url setter below, so its reset check runs against
            ' whatever base URL exists before this first assignment.
            Me.Url = My.MySettings.Default.ImportUtilities2_com_terraindex_wsterraindex_ITWImportExportServiceASMX_V1_0
            ' A localhost endpoint on port 1024 or above gets the current Windows credentials
            ' without the caller asking for them.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Marked as not explicit, so a later move to a non-local URL may switch the
                ' credentials off again.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint, the Url setter must never change the credentials on
                ' the caller's behalf.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base URL so that a change of endpoint can undo credentials that were only
        ''' enabled because the old endpoint was local.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold. For example, suppose the proxy was built for
                ' localhost on port 8080, so the credentials were switched on automatically.
                ' Moving it to a remote host switches them off. Moving it to localhost on port
                ' 9000 keeps them. If the caller had set UseDefaultCredentials at any point,
                ' neither move changes them. Both checks parse a URL, so a malformed or relative
                ' value throws here before anything is assigned.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' The base property is written directly. Going through
                    ' Me.UseDefaultCredentials would set the explicit flag to true and stop later
                    ' URL changes from being handled.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment, including False, marks the choice as explicit. After that, the Url
        ''' setter leaves the credentials alone.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The base value is set first, then the flag, so a reader of the flag always sees
                ' the value it refers to.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' The Completed events fire only for calls started through the matching Async method. A
        ''' handler attached after the response has arrived misses that result, because no args
        ''' object is built when nobody is subscribed.
        ''' </summary>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        Public Event ExportCompleted As ExportCompletedEventHandler
        
        Public Event ConvertCompleted As ConvertCompletedEventHandler
        
        Public Event ValidateCompleted As ValidateCompletedEventHandler
        
        Public Event ImportCompleted As ImportCompletedEventHandler
        
        Public Event ConvertAndImportCompleted As ConvertAndImportCompletedEventHandler
        
        Public Event GetExportLogMergeXSLTCompleted As GetExportLogMergeXSLTCompletedEventHandler
        
        ''' <summary>
        ''' The request is document/literal wrapped: Invoke serializes the arguments inside an
        ''' element named after the method and deserializes the response elements into an array in
        ''' order. Element 0 is the return value. A SOAP fault from the server surfaces as an
        ''' exception from Invoke rather than as a result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://wsterraindex.terraindex.com/ITWorks.TerraIndex/HelloWorld", RequestNamespace:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/", ResponseNamespace:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld(ByVal request As String) As String
            Dim results() As Object = Me.Invoke("HelloWorld", New Object() {request})
            ' The response string is passed through as-is. Nothing in this method checks or
            ' inspects it.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Without a user state, the completed event reports UserState as Nothing, and this call
        ''' cannot be told apart from other pending HelloWorld calls.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync(ByVal request As String)
            Me.HelloWorldAsync(request, Nothing)
        End Sub
        
        Public Overloads Sub HelloWorldAsync(ByVal request As String, ByVal userState As Object)
            ' The delegate is created lazily. The check is not synchronized, but concurrent first
            ' calls would only build equivalent delegates.
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' InvokeAsync returns at once. When the response, an error or a cancellation arrives,
            ' the base class runs the cached callback with an InvokeCompletedEventArgs.
            Me.InvokeAsync("HelloWorld", New Object() {request}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' HelloWorldCompletedEvent is the hidden delegate field behind the event. The check
            ' skips the cast and the args allocation when no handler is attached.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied unchanged into the typed
                ' args, so handlers receive the same error and cancellation state the base class
                ' reported.
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://wsterraindex.terraindex.com/ITWorks.TerraIndex/Export", RequestNamespace:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/", ResponseNamespace:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Export(ByVal request As ExportRequest) As ExportResult
            ' The ExportRequest object graph, including its Parameters array, is serialized in one
            ' SOAP body. A Nothing request is passed on as it is.
            Dim results() As Object = Me.Invoke("Export", New Object() {request})
            Return CType(results(0),ExportResult)
        End Function
        
        Public Overloads Sub ExportAsync(ByVal request As ExportRequest)
            Me.ExportAsync(request, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-callback pattern as HelloWorldAsync. A userState given here is the key a later
        ''' CancelAsync call uses to find this request.
        ''' </summary>
        Public Overloads Sub ExportAsync(ByVal request As ExportRequest, ByVal userState As Object)
            If (Me.ExportOperationCompleted Is Nothing) Then
                Me.ExportOperationCompleted = AddressOf Me.OnExportOperationCompleted
            End If
            Me.InvokeAsync("Export", New Object() {request}, Me.ExportOperationCompleted, userState)
        End Sub
        
        Private Sub OnExportOperationCompleted(ByVal arg As Object)
            ' Export completion is reported only through ExportCompleted. Without a handler, the
            ' result of an async export is dropped.
            If (Not (Me.ExportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ExportCompleted(Me, New ExportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://wsterraindex.terraindex.com/ITWorks.TerraIndex/Convert", RequestNamespace:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/", ResponseNamespace:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Convert(ByVal request As ConversionRequest) As ConversionResult
            ' Convert is a separate round trip from Import. The ConvertAndImport operation below
            ' sends a single request that produces an ImportResult.
            Dim results() As Object = Me.Invoke("Convert", New Object() {request})
            Return CType(results(0),ConversionResult)
        End Function
        
        Public Overloads Sub ConvertAsync(ByVal request As ConversionRequest)
            Me.ConvertAsync(request, Nothing)
        End Sub
        
        ''' <summary>
        ''' Each async operation has its own callback field, so completions of different operations
        ''' are never routed to the wrong event.
        ''' </summary>
        Public Overloads Sub ConvertAsync(ByVal request As ConversionRequest, ByVal userState As Object)
            If (Me.ConvertOperationCompleted Is Nothing) Then
                Me.ConvertOperationCompleted = AddressOf Me.OnConvertOperationCompleted
            End If
            Me.InvokeAsync("Convert", New Object() {request}, Me.ConvertOperationCompleted, userState)
        End Sub
        
        Private Sub OnConvertOperationCompleted(ByVal arg As Object)
            ' Cancelled calls also pass through here. Handlers should check Cancelled and Error
            ' before reading a result.
            If (Not (Me.ConvertCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConvertCompleted(Me, New ConvertCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://wsterraindex.terraindex.com/ITWorks.TerraIndex/Validate", RequestNamespace:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/", ResponseNamespace:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Validate(ByVal request As ValidationRequest) As ValidationResult
            ' Validate follows the same call shape as Convert, taking a ValidationRequest and
            ' casting element 0 of the response to ValidationResult.
            Dim results() As Object = Me.Invoke("Validate", New Object() {request})
            Return CType(results(0),ValidationResult)
        End Function
        
        Public Overloads Sub ValidateAsync(ByVal request As ValidationRequest)
            Me.ValidateAsync(request, Nothing)
        End Sub
        
        ''' <summary>
        ''' The request object is captured in the argument array when the call starts. Changing it
        ''' afterwards while the call is pending is not coordinated by this class.
        ''' </summary>
        Public Overloads Sub ValidateAsync(ByVal request As ValidationRequest, ByVal userState As Object)
            If (Me.ValidateOperationCompleted Is Nothing) Then
                Me.ValidateOperationCompleted = AddressOf Me.OnValidateOperationCompleted
            End If
            Me.InvokeAsync("Validate", New Object() {request}, Me.ValidateOperationCompleted, userState)
        End Sub
        
        Private Sub OnValidateOperationCompleted(ByVal arg As Object)
            ' The event name, the callback and the args type correspond one to one for each
            ' operation. A new operation needs all three, plus a cached callback field.
            If (Not (Me.ValidateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ValidateCompleted(Me, New ValidateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://wsterraindex.terraindex.com/ITWorks.TerraIndex/Import", RequestNamespace:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/", ResponseNamespace:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Import(ByVal request As ImportRequest) As ImportResult
            ' A response element that is missing or empty deserializes to Nothing, and the cast
            ' then returns Nothing instead of throwing.
            Dim results() As Object = Me.Invoke("Import", New Object() {request})
            Return CType(results(0),ImportResult)
        End Function
        
        Public Overloads Sub ImportAsync(ByVal request As ImportRequest)
            Me.ImportAsync(request, Nothing)
        End Sub
        
        Public Overloads Sub ImportAsync(ByVal request As ImportRequest, ByVal userState As Object)
            If (Me.ImportOperationCompleted Is Nothing) Then
                Me.ImportOperationCompleted = AddressOf Me.OnImportOperationCompleted
            End If
            ' The operation name string must match the method name that carries the
            ' SoapDocumentMethod attribute, because the base class uses it to look up the
            ' serialization metadata.
            Me.InvokeAsync("Import", New Object() {request}, Me.ImportOperationCompleted, userState)
        End Sub
        
        Private Sub OnImportOperationCompleted(ByVal arg As Object)
            ' Import and ConvertAndImport both return ImportResult but raise separate events with
            ' separate args types, so a handler on one never sees the other's completions.
            If (Not (Me.ImportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ImportCompleted(Me, New ImportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://wsterraindex.terraindex.com/ITWorks.TerraIndex/ConvertAndImport", RequestNamespace:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/", ResponseNamespace:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConvertAndImport(ByVal request As ConvertAndImportRequest) As ImportResult
            ' The return type is shared with Import, so code that reads import outcomes can handle
            ' the results of both calls.
            Dim results() As Object = Me.Invoke("ConvertAndImport", New Object() {request})
            Return CType(results(0),ImportResult)
        End Function
        
        Public Overloads Sub ConvertAndImportAsync(ByVal request As ConvertAndImportRequest)
            Me.ConvertAndImportAsync(request, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same dispatch as the other async methods. The operation name passed to InvokeAsync
        ''' selects the ConvertAndImport action.
        ''' </summary>
        Public Overloads Sub ConvertAndImportAsync(ByVal request As ConvertAndImportRequest, ByVal userState As Object)
            If (Me.ConvertAndImportOperationCompleted Is Nothing) Then
                Me.ConvertAndImportOperationCompleted = AddressOf Me.OnConvertAndImportOperationCompleted
            End If
            Me.InvokeAsync("ConvertAndImport", New Object() {request}, Me.ConvertAndImportOperationCompleted, userState)
        End Sub
        
        Private Sub OnConvertAndImportOperationCompleted(ByVal arg As Object)
            ' Without a ConvertAndImportCompleted subscriber, completions are ignored, just as for
            ' the other operations.
            If (Not (Me.ConvertAndImportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConvertAndImportCompleted(Me, New ConvertAndImportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://wsterraindex.terraindex.com/ITWorks.TerraIndex/GetExportLogMergeXSLT", RequestNamespace:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/", ResponseNamespace:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetExportLogMergeXSLT(ByVal request As ExportLogMergeRequest) As ExportLogMergeResult
            ' The result bundles a message with two File objects, so one call returns both a
            ' stylesheet and an XML file.
            Dim results() As Object = Me.Invoke("GetExportLogMergeXSLT", New Object() {request})
            Return CType(results(0),ExportLogMergeResult)
        End Function
        
        Public Overloads Sub GetExportLogMergeXSLTAsync(ByVal request As ExportLogMergeRequest)
            Me.GetExportLogMergeXSLTAsync(request, Nothing)
        End Sub
        
        ''' <summary>
        ''' This is the last of the async pairs and keeps the same pattern: the two-argument
        ''' overload does the work, and the single-argument one forwards Nothing as the user state.
        ''' </summary>
        Public Overloads Sub GetExportLogMergeXSLTAsync(ByVal request As ExportLogMergeRequest, ByVal userState As Object)
            If (Me.GetExportLogMergeXSLTOperationCompleted Is Nothing) Then
                Me.GetExportLogMergeXSLTOperationCompleted = AddressOf Me.OnGetExportLogMergeXSLTOperationCompleted
            End If
            Me.InvokeAsync("GetExportLogMergeXSLT", New Object() {request}, Me.GetExportLogMergeXSLTOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetExportLogMergeXSLTOperationCompleted(ByVal arg As Object)
            ' A null check on the event's backing field prevents RaiseEvent work when the caller
            ' used only the blocking method.
            If (Not (Me.GetExportLogMergeXSLTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetExportLogMergeXSLTCompleted(Me, New GetExportLogMergeXSLTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base implementation, which cancels the pending async call started with
        ''' the same userState object. That call's completed event then reports Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for a host named localhost, compared case-insensitively, on a port of
        ''' 1024 or above. For example, localhost on port 8080 gives True, while localhost with no
        ''' port gives False because the http default is 80. A loopback IP address gives False
        ''' because only the host name is compared.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' Nothing is treated as not local without attempting to parse it.
                Return false
            End If
            ' The Uri constructor throws UriFormatException for a relative or malformed string.
            ' That exception propagates to the constructor or to the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Request body for Export. XmlSerializer writes each public property as an element in the
    ''' service namespace, and a property left at Nothing is typically omitted from the message.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Class ExportRequest
        
        Private authorisationRequestField As AuthorisationRequest
        
        Private webserviceVersionField As String
        
        Private languageCodeField As String
        
        ''' <summary>
        ''' Booleans and enum fields default to False or the zero member when not set, and those
        ''' defaults are sent as values, not omitted.
        ''' </summary>
        Private useCompressionField As Boolean
        
        Private typeOfExportField As ExportType
        
        ''' <summary>
        ''' This can stay Nothing. The proxy sends the array as it is, and neither the count nor the
        ''' content is checked here.
        ''' </summary>
        Private parametersField() As ExportParameter
        
        Private logFormatField As ExportLogFormat
        
        Private useZipStreamField As Boolean
        
        Public Property AuthorisationRequest() As AuthorisationRequest
            Get
                Return Me.authorisationRequestField
            End Get
            Set
                Me.authorisationRequestField = value
            End Set
        End Property
        
        Public Property WebserviceVersion() As String
            Get
                Return Me.webserviceVersionField
            End Get
            Set
                Me.webserviceVersionField = value
            End Set
        End Property
        
        Public Property LanguageCode() As String
            Get
                Return Me.languageCodeField
            End Get
            Set
                Me.languageCodeField = value
            End Set
        End Property
        
        Public Property UseCompression() As Boolean
            Get
                Return Me.useCompressionField
            End Get
            Set
                Me.useCompressionField = value
            End Set
        End Property
        
        Public Property TypeOfExport() As ExportType
            Get
                Return Me.typeOfExportField
            End Get
            Set
                Me.typeOfExportField = value
            End Set
        End Property
        
        Public Property Parameters() As ExportParameter()
            Get
                Return Me.parametersField
            End Get
            Set
                Me.parametersField = value
            End Set
        End Property
        
        Public Property LogFormat() As ExportLogFormat
            Get
                Return Me.logFormatField
            End Get
            Set
                Me.logFormatField = value
            End Set
        End Property
        
        Public Property UseZipStream() As Boolean
            Get
                Return Me.useZipStreamField
            End Get
            Set
                Me.useZipStreamField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Response of GetExportLogMergeXSLT. Either File member may be Nothing, and this class does
    ''' not enforce any relation between the message and the files.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Class ExportLogMergeResult
        
        Private resultMessageField As String
        
        Private xsltFileField As File
        
        Private indexXmlFileField As File
        
        Public Property ResultMessage() As String
            Get
                Return Me.resultMessageField
            End Get
            Set
                Me.resultMessageField = value
            End Set
        End Property
        
        Public Property XsltFile() As File
            Get
                Return Me.xsltFileField
            End Get
            Set
                Me.xsltFileField = value
            End Set
        End Property
        
        Public Property IndexXmlFile() As File
            Get
                Return Me.indexXmlFileField
            End Get
            Set
                Me.indexXmlFileField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A named file whose whole content travels inline as a string in the SOAP message, with
    ''' TypeOfFile as an enum tag. The class does not check that the name, type and content agree.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Class File
        
        Private fileNameField As String
        
        Private typeOfFileField As FileType
        
        ''' <summary>
        ''' Content is held as text, so large files are kept entirely in memory on both the
        ''' serialize and deserialize paths.
        ''' </summary>
        Private fileContentField As String
        
        Public Property FileName() As String
            Get
                Return Me.fileNameField
            End Get
            Set
                Me.fileNameField = value
            End Set
        End Property
        
        Public Property TypeOfFile() As FileType
            Get
                Return Me.typeOfFileField
            End Get
            Set
                Me.typeOfFileField = value
            End Set
        End Property
        
        Public Property FileContent() As String
            Get
                Return Me.fileContentField
            End Get
            Set
                Me.fileContentField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request for GetExportLogMergeXSLT. Unlike ExportRequest, it has no authorisation member,
    ''' only version, language and the two log file names.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://wsterraindex.terraindex.com/ITWorks.TerraIndex/")>  _
    Public Class ExportLogMergeRequest
        
        Private webserviceVersionField As String
        
        Private languageCodeField As String
        
        Private conversionLogFileNameField As String
        
        Private importLogFileNameField As String
        
        Public Property WebserviceVersion() As String
            Get
                Return Me.webserviceVersionField
            End Get
            Set
                Me.webserviceVersionField = value
            End Set
        End Property
        
        Public Property LanguageCode() As String
            Get
                Return Me.languageCodeField
            End Get
            Set
                Me.languageCodeField = value
            End Set
        End Property
        
        Public Property ConversionLogFileName() As String
            Get
                Return Me.conversionLogFileNameField
            End Get
            Set
                Me.conversionLogFileNameField = value
            End Set
        End Property
        
        Public Property ImportLogFileName() As String
            Get
                Return Me.importLogFileNameField
            End Get
            Set
                Me.importLogFileNameField = value
            End Set
        End Property
    End Class
    
End Namespace
