' Client-side SOAP proxy for a remote database web service: the Service class turns each call into
' a SOAP request over HTTP and returns the reply as a DataSet, an Object, a Boolean or a String.
' Each Service method packs its arguments into an object array in signature order and passes it to
' the inherited Invoke. It then unpacks the reply array, where slot 0 is the return value and
' later slots carry the ByRef parameters back in order. Every request goes through the overridden
' GetWebRequest, which forces HTTP 1.0 without keep-alive. The CompletedEventArgs classes hold a
' reply array for asynchronous completion handlers and expose slot 0 as a typed Result, which
' first rethrows any recorded error.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wwwDBServer
    
    ''' <summary>
    ''' Holds the outcome of an asynchronous file-size call: the reply array plus the error, cancel
    ''' flag and caller state kept by the AsyncCompletedEventArgs base. Every class below follows
    ''' the same pattern and differs only in the type that Result casts slot 0 to.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetFileSizeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply values unpacked from the SOAP response, with slot 0 holding the operation's return
        ''' value. The constructor stores the reference it receives, so later changes the creator
        ''' makes to that array show through Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can build one. Exception and cancelled go to the
        ''' base class, which Result checks before it reads the array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Long
            Get
                ' Throws before results is read: a TargetInvocationException wrapping the error if
                ' one was recorded, otherwise InvalidOperationException if the operation was
                ' cancelled. A failed call therefore never yields a default value that looks like
                ' a real answer.
                Me.RaiseExceptionIfNecessary
                ' CType from Object unboxes a Long. With Option Strict Off it also converts other
                ' numeric values or numeric strings. A Nothing slot becomes 0 instead of raising
                ' an error, so a size of 0 cannot be told apart from a missing value.
                Return CType(Me.results(0),Long)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for an asynchronous download; Result gives the downloaded content as a byte
    ''' array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DownloadDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary
                ' A reference cast, not a conversion. A Nothing slot returns Nothing, so callers
                ' should test for Nothing before reading Length. The array returned is the same
                ' object held in results.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data whose Result is a String. The string-result classes after it repeat this
    ''' shape exactly and differ only in their names.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckVersion_ServiceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Casting a Nothing slot to String yields Nothing, so an absent reply reaches the
                ' caller as Nothing rather than as text.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SetLicenseInfo_ServiceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetLicenseNo_ServiceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class OpenDotNetNukeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result is typed String, not Boolean, so any yes/no meaning has to be read from the returned
    ''' text by the caller.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IsNetworkLicenseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetLicenseFromPoolCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PutLicenseToPoolCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data whose Result is a Boolean, the only such class here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class MailLicenseNoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Converting a Nothing slot to Boolean yields False, so a missing value reads the
                ' same as a reported False. Only RaiseExceptionIfNecessary above separates a
                ' transport error or cancellation from a genuine False reply.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    


''' <summary>
''' The binding attribute names the SOAP binding and the XML namespace used by every request and
''' response element below. The constructor does not set Url, so whoever creates the proxy supplies
''' the endpoint through that inherited property before calling any method.
''' </summary>
<System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://tempuri.org/")>  _
Public Class Service
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    Public Sub New()
        MyBase.New
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetDS", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetDS(ByVal DBShort As String, ByVal Username As String, ByVal Password As String, ByVal SQL As String, ByRef ErrMessage As String) As System.Data.DataSet
        ' Invoke finds the method named by the string on this class and serializes the array
        ' against that method's parameter list, so the name and the array order must match the
        ' signature. The current ErrMessage is sent too, because ByRef parameters travel both
        ' ways. A SOAP fault from the server surfaces as a SoapException thrown here. Reply: slot
        ' 0 is the DataSet, slot 1 is ErrMessage.
        Dim results() As Object = Me.Invoke("GetDS", New Object() {DBShort, Username, Password, SQL, ErrMessage})
        ' Overwrites the caller's ErrMessage with the server's value even when the call succeeds.
        ' A Nothing reply sets it to Nothing.
        ErrMessage = CType(results(1),String)
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetDS2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetDS2(ByVal DBShort As String, ByVal Username As String, ByVal Password As String, ByVal UserId As String, ByVal SQL As String, ByRef ErrMessage As String) As System.Data.DataSet
        ' Same exchange as GetDS with UserId inserted after Password, so six items go out and the
        ' reply still has two slots.
        Dim results() As Object = Me.Invoke("GetDS2", New Object() {DBShort, Username, Password, UserId, SQL, ErrMessage})
        ErrMessage = CType(results(1),String)
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetDS3", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetDS3(ByVal DBShort As String, ByVal Token As String, ByVal SQL As String, ByRef ErrMessage As String) As System.Data.DataSet
        ' Token takes the place of Username and Password; the reply layout matches GetDS.
        Dim results() As Object = Me.Invoke("GetDS3", New Object() {DBShort, Token, SQL, ErrMessage})
        ErrMessage = CType(results(1),String)
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PutDS", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function PutDS(ByVal DBShort As String, ByVal Username As String, ByVal Password As String, ByVal DS As System.Data.DataSet, ByVal SQLUpdate As String, ByRef ErrMessage As String, ByRef ReturnIdentity As Integer()) As Boolean
        ' The whole DataSet is serialized into the request together with SQLUpdate. Reply: slot 0
        ' is the Boolean result, slot 1 is ErrMessage and slot 2 is ReturnIdentity, following the
        ' order of the ByRef parameters in the signature.
        Dim results() As Object = Me.Invoke("PutDS", New Object() {DBShort, Username, Password, DS, SQLUpdate, ErrMessage, ReturnIdentity})
        ErrMessage = CType(results(1),String)
        ' Replaces the caller's array reference with the newly deserialized array instead of
        ' filling the passed array in place. For example, a caller who passes a three-element
        ' array gets back whatever array the server sent, or Nothing.
        ReturnIdentity = CType(results(2),Integer())
        Return CType(results(0),Boolean)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PutDS2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function PutDS2(ByVal DBShort As String, ByVal Username As String, ByVal Password As String, ByVal UserId As String, ByVal DS As System.Data.DataSet, ByVal SQLUpdate As String, ByRef ErrMessage As String, ByRef ReturnIdentity As Integer()) As Boolean
        ' Eight items go out, with UserId after Password; reply slots are laid out as in PutDS.
        Dim results() As Object = Me.Invoke("PutDS2", New Object() {DBShort, Username, Password, UserId, DS, SQLUpdate, ErrMessage, ReturnIdentity})
        ErrMessage = CType(results(1),String)
        ReturnIdentity = CType(results(2),Integer())
        Return CType(results(0),Boolean)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PutDS3", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function PutDS3(ByVal DBShort As String, ByVal Username As String, ByVal Password As String, ByVal UserId As String, ByVal DS As System.Data.DataSet, ByRef ErrMessage As String) As Boolean
        ' There is no SQLUpdate and no ReturnIdentity, so the reply has only two slots. Reading
        ' slot 2 here, as PutDS does, would throw IndexOutOfRangeException.
        Dim results() As Object = Me.Invoke("PutDS3", New Object() {DBShort, Username, Password, UserId, DS, ErrMessage})
        ErrMessage = CType(results(1),String)
        Return CType(results(0),Boolean)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PutDS4", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function PutDS4(ByVal DBShort As String, ByVal Token As String, ByVal DS As System.Data.DataSet, ByVal SQLUpdate As String, ByRef ErrMessage As String, ByRef ReturnIdentity As Integer()) As Boolean
        ' Token-based form of PutDS: six items go out and three reply slots come back in the same
        ' order as PutDS.
        Dim results() As Object = Me.Invoke("PutDS4", New Object() {DBShort, Token, DS, SQLUpdate, ErrMessage, ReturnIdentity})
        ErrMessage = CType(results(1),String)
        ReturnIdentity = CType(results(2),Integer())
        Return CType(results(0),Boolean)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ExecuteSQL", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function ExecuteSQL(ByVal DBShort As String, ByVal Username As String, ByVal Password As String, ByVal SQL As String, ByRef ErrMessage As String) As Object
        ' The result is declared Object, so the XmlSerializer chooses its runtime type from the
        ' response. An element carrying an xsi:type becomes that typed value, otherwise it becomes
        ' XML nodes. The CType to Object below performs no conversion, so callers must inspect the
        ' type themselves.
        Dim results() As Object = Me.Invoke("ExecuteSQL", New Object() {DBShort, Username, Password, SQL, ErrMessage})
        ErrMessage = CType(results(1),String)
        Return CType(results(0),Object)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ExecuteSQL2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function ExecuteSQL2(ByVal DBShort As String, ByVal Username As String, ByVal Password As String, ByVal UserId As String, ByVal SQL As String, ByRef ErrMessage As String) As Object
        ' UserId variant of ExecuteSQL: six items go out, the reply has two slots, and the Object
        ' result is handled the same way.
        Dim results() As Object = Me.Invoke("ExecuteSQL2", New Object() {DBShort, Username, Password, UserId, SQL, ErrMessage})
        ErrMessage = CType(results(1),String)
        Return CType(results(0),Object)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ExecuteSQL3", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function ExecuteSQL3(ByVal DBShort As String, ByVal Token As String, ByVal SQL As String, ByRef ErrMessage As String) As Object
        ' Token variant of ExecuteSQL, with four items going out and the same two-slot reply.
        Dim results() As Object = Me.Invoke("ExecuteSQL3", New Object() {DBShort, Token, SQL, ErrMessage})
        ErrMessage = CType(results(1),String)
        Return CType(results(0),Object)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetVal", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetVal(ByVal DBShort As String, ByVal Username As String, ByVal Password As String, ByVal SQL As String, ByRef ErrMessage As String) As Object
        ' Same request shape and Object result handling as ExecuteSQL; only the operation name
        ' sent to the server differs.
        Dim results() As Object = Me.Invoke("GetVal", New Object() {DBShort, Username, Password, SQL, ErrMessage})
        ErrMessage = CType(results(1),String)
        Return CType(results(0),Object)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetVal2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetVal2(ByVal DBShort As String, ByVal Username As String, ByVal Password As String, ByVal UserId As String, ByVal SQL As String, ByRef ErrMessage As String) As Object
        ' UserId variant of GetVal, laid out like ExecuteSQL2.
        Dim results() As Object = Me.Invoke("GetVal2", New Object() {DBShort, Username, Password, UserId, SQL, ErrMessage})
        ErrMessage = CType(results(1),String)
        Return CType(results(0),Object)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetVal3", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetVal3(ByVal DBShort As String, ByVal Token As String, ByVal SQL As String, ByRef ErrMessage As String) As Object
        ' Token variant of GetVal, laid out like ExecuteSQL3.
        Dim results() As Object = Me.Invoke("GetVal3", New Object() {DBShort, Token, SQL, ErrMessage})
        ErrMessage = CType(results(1),String)
        Return CType(results(0),Object)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetDBList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetDBList() As System.Data.DataSet
        ' The argument array is empty because the operation takes no parameters. The reply has
        ' only slot 0, and there is no ErrMessage, so failures arrive only as exceptions from
        ' Invoke.
        Dim results() As Object = Me.Invoke("GetDBList", New Object() {})
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetToken", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetToken(ByVal DBShort As String, ByVal CompanyId As System.Guid, ByVal CompanyName As String, ByVal CompanyCode As String, ByVal UserId As System.Guid, ByVal UserName As String, ByVal UserMail As String) As String
        ' The two Guid arguments are serialized as XML text in the request. No ErrMessage comes
        ' back, so any failure the server reports arrives as a SoapException from Invoke.
        Dim results() As Object = Me.Invoke("GetToken", New Object() {DBShort, CompanyId, CompanyName, CompanyCode, UserId, UserName, UserMail})
        Return CType(results(0),String)
    End Function
    
    ''' <summary>
    ''' Invoke calls this for every request, so all proxy methods above get these settings. The cast
    ''' to HttpWebRequest assumes an http or https Url; another scheme would produce a different
    ''' WebRequest type and the CType would throw.
    ''' </summary>
    Protected Overrides Function GetWebRequest(ByVal uri As System.Uri) As System.Net.WebRequest
        Dim request As System.Net.HttpWebRequest = CType(MyBase.GetWebRequest(uri),System.Net.HttpWebRequest)
        ' HTTP 1.0 rules out chunked transfer encoding and the 100-continue exchange for these
        ' requests.
        request.ProtocolVersion = System.Net.HttpVersion.Version10
        ' Closes the connection after each response instead of returning it to the connection
        ' pool, so every proxy call opens a new connection; removing this lets connections be
        ' reused between calls.
        request.KeepAlive = False
        Return request
    End Function
    
End Class

End Namespace
