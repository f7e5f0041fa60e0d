' Wraps the remote contract StancodeInterface in a client proxy so callers can fetch code lists,
' help lists and their metadata with plain arguments rather than message objects. Each of the ten
' operations is a pair of methods. A public method builds the request message, sets its single
' field and calls itself through the interface. That call lands in a hidden interface
' implementation, which passes the message to the channel that ClientBase supplies. The public
' method then returns the one field it needs from the response. Endpoint, binding and address are
' fixed when the client is constructed.
Option Strict On
Option Explicit On


Namespace Stancode
    
    ''' <summary>
    ''' The debugger steps over every member here, and none of them catch exceptions, so
    ''' communication and service faults from the channel reach the caller unchanged. The class is
    ''' both the ClientBase for the contract and an implementation of it, which lets the public
    ''' wrappers reach the channel through their own interface members.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class StancodeInterfaceClient
        Inherits System.ServiceModel.ClientBase(Of ImportUtilities2.Stancode.StancodeInterface)
        Implements ImportUtilities2.Stancode.StancodeInterface
        
        ''' <summary>
        ''' With no arguments, ClientBase reads the endpoint for this contract from the application
        ''' configuration, so that configuration must define exactly one such endpoint.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects the configured endpoint whose name matches endpointConfigurationName, taking its
        ''' binding and address from configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Uses the named configured endpoint but replaces its address with the URI given as a
        ''' string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string overload, but the replacement address is an EndpointAddress, so it
        ''' can carry more than a bare URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration file, because the binding and address are given directly in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Hidden from IntelliSense by the Advanced setting. Its job is to satisfy the contract by
        ''' handing the whole request message to MyBase.Channel and returning the whole response.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function Stancode_StancodeInterface_CodeListMetadataLatestVersionGet(ByVal request As ImportUtilities2.Stancode.CodeListMetadataLatestVersionGetRequest) As ImportUtilities2.Stancode.CodeListMetadataLatestVersionGetResponse Implements ImportUtilities2.Stancode.StancodeInterface.CodeListMetadataLatestVersionGet
            Return MyBase.Channel.CodeListMetadataLatestVersionGet(request)
        End Function
        
        ''' <summary>
        ''' For an identifier such as "ABC", this builds a request with CodeListIdentifier = "ABC",
        ''' sends it, and returns only the response's CodeListMetadataStructure. Any other data in
        ''' the response is dropped.
        ''' </summary>
        Public Function CodeListMetadataLatestVersionGet(ByVal CodeListIdentifier As String) As ImportUtilities2.Stancode.CodeListMetadataStructureType
            Dim inValue As ImportUtilities2.Stancode.CodeListMetadataLatestVersionGetRequest = New ImportUtilities2.Stancode.CodeListMetadataLatestVersionGetRequest()
            inValue.CodeListIdentifier = CodeListIdentifier
            ' Casting Me to the interface sends the call to the hidden implementation above rather
            ' than back into this overload. Every public wrapper in the class routes its call this
            ' way.
            Dim retVal As ImportUtilities2.Stancode.CodeListMetadataLatestVersionGetResponse = CType(Me,ImportUtilities2.Stancode.StancodeInterface).CodeListMetadataLatestVersionGet(inValue)
            ' If the channel returned Nothing, reading this property would throw a
            ' NullReferenceException. No wrapper here checks for that case.
            Return retVal.CodeListMetadataStructure
        End Function
        
        ''' <summary>
        ''' Forwards the selected-version metadata request message to the channel without changing
        ''' it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function Stancode_StancodeInterface_CodeListMetadataSelectedVersionGet(ByVal request As ImportUtilities2.Stancode.CodeListMetadataSelectedVersionGetRequest) As ImportUtilities2.Stancode.CodeListMetadataSelectedVersionGetResponse Implements ImportUtilities2.Stancode.StancodeInterface.CodeListMetadataSelectedVersionGet
            Return MyBase.Channel.CodeListMetadataSelectedVersionGet(request)
        End Function
        
        ''' <summary>
        ''' Takes a CodelistVersionSelectedStructureType, the same argument type used by the
        ''' Information and Species list calls. It returns one metadata structure, not an array.
        ''' </summary>
        Public Function CodeListMetadataSelectedVersionGet(ByVal CodeListVersionSelectedStructure As ImportUtilities2.Stancode.CodelistVersionSelectedStructureType) As ImportUtilities2.Stancode.CodeListMetadataStructureType
            Dim inValue As ImportUtilities2.Stancode.CodeListMetadataSelectedVersionGetRequest = New ImportUtilities2.Stancode.CodeListMetadataSelectedVersionGetRequest()
            inValue.CodeListVersionSelectedStructure = CodeListVersionSelectedStructure
            Dim retVal As ImportUtilities2.Stancode.CodeListMetadataSelectedVersionGetResponse = CType(Me,ImportUtilities2.Stancode.StancodeInterface).CodeListMetadataSelectedVersionGet(inValue)
            Return retVal.CodeListMetadataStructure
        End Function
        
        ''' <summary>
        ''' Passes the information-code request straight to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function Stancode_StancodeInterface_InformationCodeListSelectedVersionGet(ByVal request As ImportUtilities2.Stancode.InformationCodeListSelectedVersionGetRequest) As ImportUtilities2.Stancode.InformationCodeListSelectedVersionGetResponse Implements ImportUtilities2.Stancode.StancodeInterface.InformationCodeListSelectedVersionGet
            Return MyBase.Channel.InformationCodeListSelectedVersionGet(request)
        End Function
        
        ''' <summary>
        ''' Returns the response's InformationCodeListStructure array as it arrives. An empty or
        ''' missing list reaches the caller exactly as the response carried it.
        ''' </summary>
        Public Function InformationCodeListSelectedVersionGet(ByVal CodeListVersionSelectedStructure As ImportUtilities2.Stancode.CodelistVersionSelectedStructureType) As ImportUtilities2.Stancode.InformationCodeOccurrenceStructureType()
            Dim inValue As ImportUtilities2.Stancode.InformationCodeListSelectedVersionGetRequest = New ImportUtilities2.Stancode.InformationCodeListSelectedVersionGetRequest()
            inValue.CodeListVersionSelectedStructure = CodeListVersionSelectedStructure
            Dim retVal As ImportUtilities2.Stancode.InformationCodeListSelectedVersionGetResponse = CType(Me,ImportUtilities2.Stancode.StancodeInterface).InformationCodeListSelectedVersionGet(inValue)
            Return retVal.InformationCodeListStructure
        End Function
        
        ''' <summary>
        ''' Passes the species-code request straight to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function Stancode_StancodeInterface_SpeciesCodeListSelectedVersionGet(ByVal request As ImportUtilities2.Stancode.SpeciesCodeListSelectedVersionGetRequest) As ImportUtilities2.Stancode.SpeciesCodeListSelectedVersionGetResponse Implements ImportUtilities2.Stancode.StancodeInterface.SpeciesCodeListSelectedVersionGet
            Return MyBase.Channel.SpeciesCodeListSelectedVersionGet(request)
        End Function
        
        ''' <summary>
        ''' Wraps the selected code-list version in a request and returns the
        ''' SpeciesCodeListStructure array from the response.
        ''' </summary>
        Public Function SpeciesCodeListSelectedVersionGet(ByVal CodeListVersionSelectedStructure As ImportUtilities2.Stancode.CodelistVersionSelectedStructureType) As ImportUtilities2.Stancode.SpeciesCodeOccurrenceStructureType()
            Dim inValue As ImportUtilities2.Stancode.SpeciesCodeListSelectedVersionGetRequest = New ImportUtilities2.Stancode.SpeciesCodeListSelectedVersionGetRequest()
            inValue.CodeListVersionSelectedStructure = CodeListVersionSelectedStructure
            Dim retVal As ImportUtilities2.Stancode.SpeciesCodeListSelectedVersionGetResponse = CType(Me,ImportUtilities2.Stancode.StancodeInterface).SpeciesCodeListSelectedVersionGet(inValue)
            Return retVal.SpeciesCodeListStructure
        End Function
        
        ''' <summary>
        ''' Passes the value-code request straight to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function Stancode_StancodeInterface_ValueCodeListGet(ByVal request As ImportUtilities2.Stancode.ValueCodeListGetRequest) As ImportUtilities2.Stancode.ValueCodeListGetResponse Implements ImportUtilities2.Stancode.StancodeInterface.ValueCodeListGet
            Return MyBase.Channel.ValueCodeListGet(request)
        End Function
        
        ''' <summary>
        ''' Like the latest-version metadata call, this takes only a code-list identifier string.
        ''' Unlike that call, it returns an array of occurrences.
        ''' </summary>
        Public Function ValueCodeListGet(ByVal CodeListIdentifier As String) As ImportUtilities2.Stancode.ValueCodeOccurrenceStructureType()
            Dim inValue As ImportUtilities2.Stancode.ValueCodeListGetRequest = New ImportUtilities2.Stancode.ValueCodeListGetRequest()
            inValue.CodeListIdentifier = CodeListIdentifier
            Dim retVal As ImportUtilities2.Stancode.ValueCodeListGetResponse = CType(Me,ImportUtilities2.Stancode.StancodeInterface).ValueCodeListGet(inValue)
            Return retVal.ValueCodeListStructure
        End Function
        
        ''' <summary>
        ''' Passes the help-list latest-version request straight to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function Stancode_StancodeInterface_HelpListMetadataLatestVersionGet(ByVal request As ImportUtilities2.Stancode.HelpListMetadataLatestVersionGetRequest) As ImportUtilities2.Stancode.HelpListMetadataLatestVersionGetResponse Implements ImportUtilities2.Stancode.StancodeInterface.HelpListMetadataLatestVersionGet
            Return MyBase.Channel.HelpListMetadataLatestVersionGet(request)
        End Function
        
        ''' <summary>
        ''' Fills HelpListIdentifier on the request and returns the single HelpListMetadataStructure
        ''' from the response.
        ''' </summary>
        Public Function HelpListMetadataLatestVersionGet(ByVal HelpListIdentifier As String) As ImportUtilities2.Stancode.HelpListMetadataStructureType
            Dim inValue As ImportUtilities2.Stancode.HelpListMetadataLatestVersionGetRequest = New ImportUtilities2.Stancode.HelpListMetadataLatestVersionGetRequest()
            inValue.HelpListIdentifier = HelpListIdentifier
            Dim retVal As ImportUtilities2.Stancode.HelpListMetadataLatestVersionGetResponse = CType(Me,ImportUtilities2.Stancode.StancodeInterface).HelpListMetadataLatestVersionGet(inValue)
            Return retVal.HelpListMetadataStructure
        End Function
        
        ''' <summary>
        ''' Passes the help-list selected-version request straight to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function Stancode_StancodeInterface_HelpListMetadataSelectedVersionGet(ByVal request As ImportUtilities2.Stancode.HelpListMetadataSelectedVersionGetRequest) As ImportUtilities2.Stancode.HelpListMetadataSelectedVersionGetResponse Implements ImportUtilities2.Stancode.StancodeInterface.HelpListMetadataSelectedVersionGet
            Return MyBase.Channel.HelpListMetadataSelectedVersionGet(request)
        End Function
        
        ''' <summary>
        ''' Takes a HelplistVersionSelectedStructureType. The Reference, Name and SubCode list calls
        ''' below take the same type, so one selection value can be reused across all four.
        ''' </summary>
        Public Function HelpListMetadataSelectedVersionGet(ByVal HelpListVersionSelectedStructure As ImportUtilities2.Stancode.HelplistVersionSelectedStructureType) As ImportUtilities2.Stancode.HelpListMetadataStructureType
            Dim inValue As ImportUtilities2.Stancode.HelpListMetadataSelectedVersionGetRequest = New ImportUtilities2.Stancode.HelpListMetadataSelectedVersionGetRequest()
            inValue.HelpListVersionSelectedStructure = HelpListVersionSelectedStructure
            Dim retVal As ImportUtilities2.Stancode.HelpListMetadataSelectedVersionGetResponse = CType(Me,ImportUtilities2.Stancode.StancodeInterface).HelpListMetadataSelectedVersionGet(inValue)
            Return retVal.HelpListMetadataStructure
        End Function
        
        ''' <summary>
        ''' Passes the reference-list request straight to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function Stancode_StancodeInterface_ReferenceListSelectedVersionGet(ByVal request As ImportUtilities2.Stancode.ReferenceListSelectedVersionGetRequest) As ImportUtilities2.Stancode.ReferenceListSelectedVersionGetResponse Implements ImportUtilities2.Stancode.StancodeInterface.ReferenceListSelectedVersionGet
            Return MyBase.Channel.ReferenceListSelectedVersionGet(request)
        End Function
        
        ''' <summary>
        ''' The argument lands in the request field HelpListVersionSelectedStructure. The result
        ''' comes from the response's ReferenceListStructure.
        ''' </summary>
        Public Function ReferenceListSelectedVersionGet(ByVal HelpListVersionSelectedStructure As ImportUtilities2.Stancode.HelplistVersionSelectedStructureType) As ImportUtilities2.Stancode.ReferenceOccurrenceStructureType()
            Dim inValue As ImportUtilities2.Stancode.ReferenceListSelectedVersionGetRequest = New ImportUtilities2.Stancode.ReferenceListSelectedVersionGetRequest()
            inValue.HelpListVersionSelectedStructure = HelpListVersionSelectedStructure
            Dim retVal As ImportUtilities2.Stancode.ReferenceListSelectedVersionGetResponse = CType(Me,ImportUtilities2.Stancode.StancodeInterface).ReferenceListSelectedVersionGet(inValue)
            Return retVal.ReferenceListStructure
        End Function
        
        ''' <summary>
        ''' Passes the name-list request straight to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function Stancode_StancodeInterface_NameListSelectedVersionGet(ByVal request As ImportUtilities2.Stancode.NameListSelectedVersionGetRequest) As ImportUtilities2.Stancode.NameListSelectedVersionGetResponse Implements ImportUtilities2.Stancode.StancodeInterface.NameListSelectedVersionGet
            Return MyBase.Channel.NameListSelectedVersionGet(request)
        End Function
        
        ''' <summary>
        ''' Returns the NameListStructure array for the chosen help-list version.
        ''' </summary>
        Public Function NameListSelectedVersionGet(ByVal HelpListVersionSelectedStructure As ImportUtilities2.Stancode.HelplistVersionSelectedStructureType) As ImportUtilities2.Stancode.NameOccurrenceStructureType()
            Dim inValue As ImportUtilities2.Stancode.NameListSelectedVersionGetRequest = New ImportUtilities2.Stancode.NameListSelectedVersionGetRequest()
            inValue.HelpListVersionSelectedStructure = HelpListVersionSelectedStructure
            Dim retVal As ImportUtilities2.Stancode.NameListSelectedVersionGetResponse = CType(Me,ImportUtilities2.Stancode.StancodeInterface).NameListSelectedVersionGet(inValue)
            Return retVal.NameListStructure
        End Function
        
        ''' <summary>
        ''' Passes the sub-code-list request straight to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function Stancode_StancodeInterface_SubCodeListSelectedVersionGet(ByVal request As ImportUtilities2.Stancode.SubCodeListSelectedVersionGetRequest) As ImportUtilities2.Stancode.SubCodeListSelectedVersionGetResponse Implements ImportUtilities2.Stancode.StancodeInterface.SubCodeListSelectedVersionGet
            Return MyBase.Channel.SubCodeListSelectedVersionGet(request)
        End Function
        
        ''' <summary>
        ''' Follows the same build, send and unwrap steps as the other help-list calls, returning
        ''' SubCodeListMemberStructureType items.
        ''' </summary>
        Public Function SubCodeListSelectedVersionGet(ByVal HelpListVersionSelectedStructure As ImportUtilities2.Stancode.HelplistVersionSelectedStructureType) As ImportUtilities2.Stancode.SubCodeListMemberStructureType()
            Dim inValue As ImportUtilities2.Stancode.SubCodeListSelectedVersionGetRequest = New ImportUtilities2.Stancode.SubCodeListSelectedVersionGetRequest()
            inValue.HelpListVersionSelectedStructure = HelpListVersionSelectedStructure
            Dim retVal As ImportUtilities2.Stancode.SubCodeListSelectedVersionGetResponse = CType(Me,ImportUtilities2.Stancode.StancodeInterface).SubCodeListSelectedVersionGet(inValue)
            ' Only SubCodeListStructure is taken from the response, so any other content it holds
            ' is discarded.
            Return retVal.SubCodeListStructure
        End Function
    End Class
End Namespace
