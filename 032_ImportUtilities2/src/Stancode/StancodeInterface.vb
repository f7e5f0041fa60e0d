' Declares the client-side WCF contract for a remote code-list service, which a channel or client
' proxy uses to build its SOAP calls. Each operation takes one request message object and returns
' one response message object. Requests are matched to the service by their Action string. Message
' bodies are read and written by XmlSerializer instead of DataContractSerializer, so the XML
' attributes on the request and response classes set the wire format. A server fault is read into
' FaultMessageStructureType, not left as a generic fault.
Imports System.CodeDom.Compiler
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.Xml.Serialization

Namespace Stancode

	''' <summary>
	''' The ServiceContract namespace sets the XML namespace of the messages. ConfigurationName must
	''' match the contract name in the endpoint configuration, or the client cannot find its binding
	''' and address.
	''' </summary>
	<GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> 
	<ServiceContract(Namespace:="urn:oio:au:dmu:stancode:1.0.0", ConfigurationName:="Stancode.StancodeInterface")> 
	Public Interface StancodeInterface
		''' <summary>
		''' The Action must equal the SOAP action the service routes on. ReplyAction "*" means the
		''' reply's action header is not checked. The fault contract makes a fault detail arrive as
		''' a FaultException of FaultMessageStructureType, which callers can catch on its own.
		''' </summary>
		<OperationContract(Action:="http://stancode.dmu.dk/#CodeListMetadataLatestVersionGet", ReplyAction:="*"), FaultContract(GetType(FaultMessageStructureType), Action:="http://stancode.dmu.dk/#CodeListMetadataLatestVersionGet", Name:="FaultMessageStructure")> 
		<XmlSerializerFormat(SupportFaults:=True)> 
		Function CodeListMetadataLatestVersionGet(request As ImportUtilities2.Stancode.CodeListMetadataLatestVersionGetRequest) As CodeListMetadataLatestVersionGetResponse

		''' <summary>
		''' Follows the same pattern as the latest-version call above. Only the Action string and
		''' the request and response types differ.
		''' </summary>
		<OperationContract(Action:="http://stancode.dmu.dk/#CodeListMetadataSelectedVersionGet", ReplyAction:="*"), FaultContract(GetType(FaultMessageStructureType), Action:="http://stancode.dmu.dk/#CodeListMetadataSelectedVersionGet", Name:="FaultMessageStructure")> 
		<XmlSerializerFormat(SupportFaults:=True)> 
		Function CodeListMetadataSelectedVersionGet(request As ImportUtilities2.Stancode.CodeListMetadataSelectedVersionGetRequest) As CodeListMetadataSelectedVersionGetResponse

		''' <summary>
		''' The Action string and the fault Action are the same text. Changing one without the other
		''' would leave faults and requests out of step.
		''' </summary>
		<OperationContract(Action:="http://stancode.dmu.dk/#InformationCodeListSelectedVersionGet", ReplyAction:="*"), FaultContract(GetType(FaultMessageStructureType), Action:="http://stancode.dmu.dk/#InformationCodeListSelectedVersionGet", Name:="FaultMessageStructure")> 
		<XmlSerializerFormat(SupportFaults:=True)> 
		Function InformationCodeListSelectedVersionGet(request As ImportUtilities2.Stancode.InformationCodeListSelectedVersionGetRequest) As InformationCodeListSelectedVersionGetResponse

		''' <summary>
		''' Follows the same contract pattern: one request object in, one response object out, with
		''' any fault typed as FaultMessageStructureType.
		''' </summary>
		<OperationContract(Action:="http://stancode.dmu.dk/#SpeciesCodeListSelectedVersionGet", ReplyAction:="*"), FaultContract(GetType(FaultMessageStructureType), Action:="http://stancode.dmu.dk/#SpeciesCodeListSelectedVersionGet", Name:="FaultMessageStructure")> 
		<XmlSerializerFormat(SupportFaults:=True)> 
		Function SpeciesCodeListSelectedVersionGet(request As ImportUtilities2.Stancode.SpeciesCodeListSelectedVersionGetRequest) As SpeciesCodeListSelectedVersionGetResponse

		''' <summary>
		''' This is the only operation here whose name has neither LatestVersion nor
		''' SelectedVersion. Its Action still follows the same pattern.
		''' </summary>
		<OperationContract(Action:="http://stancode.dmu.dk/#ValueCodeListGet", ReplyAction:="*"), FaultContract(GetType(FaultMessageStructureType), Action:="http://stancode.dmu.dk/#ValueCodeListGet", Name:="FaultMessageStructure")> 
		<XmlSerializerFormat(SupportFaults:=True)> 
		Function ValueCodeListGet(request As ImportUtilities2.Stancode.ValueCodeListGetRequest) As ValueCodeListGetResponse

		''' <summary>
		''' Pairs with the selected-version help-list call below in the same way the code-list
		''' metadata calls pair above.
		''' </summary>
		<OperationContract(Action:="http://stancode.dmu.dk/#HelpListMetadataLatestVersionGet", ReplyAction:="*"), FaultContract(GetType(FaultMessageStructureType), Action:="http://stancode.dmu.dk/#HelpListMetadataLatestVersionGet", Name:="FaultMessageStructure")> 
		<XmlSerializerFormat(SupportFaults:=True)> 
		Function HelpListMetadataLatestVersionGet(request As ImportUtilities2.Stancode.HelpListMetadataLatestVersionGetRequest) As HelpListMetadataLatestVersionGetResponse

		<OperationContract(Action:="http://stancode.dmu.dk/#HelpListMetadataSelectedVersionGet", ReplyAction:="*"), FaultContract(GetType(FaultMessageStructureType), Action:="http://stancode.dmu.dk/#HelpListMetadataSelectedVersionGet", Name:="FaultMessageStructure")> 
		<XmlSerializerFormat(SupportFaults:=True)> 
		Function HelpListMetadataSelectedVersionGet(request As ImportUtilities2.Stancode.HelpListMetadataSelectedVersionGetRequest) As HelpListMetadataSelectedVersionGetResponse

		''' <summary>
		''' Calls are synchronous. A caller blocks until the reply or the fault comes back.
		''' </summary>
		<OperationContract(Action:="http://stancode.dmu.dk/#ReferenceListSelectedVersionGet", ReplyAction:="*"), FaultContract(GetType(FaultMessageStructureType), Action:="http://stancode.dmu.dk/#ReferenceListSelectedVersionGet", Name:="FaultMessageStructure")> 
		<XmlSerializerFormat(SupportFaults:=True)> 
		Function ReferenceListSelectedVersionGet(request As ImportUtilities2.Stancode.ReferenceListSelectedVersionGetRequest) As ReferenceListSelectedVersionGetResponse

		<OperationContract(Action:="http://stancode.dmu.dk/#NameListSelectedVersionGet", ReplyAction:="*"), FaultContract(GetType(FaultMessageStructureType), Action:="http://stancode.dmu.dk/#NameListSelectedVersionGet", Name:="FaultMessageStructure")> 
		<XmlSerializerFormat(SupportFaults:=True)> 
		Function NameListSelectedVersionGet(request As ImportUtilities2.Stancode.NameListSelectedVersionGetRequest) As NameListSelectedVersionGetResponse

		''' <summary>
		''' Each operation name here must stay unique, because WCF requires distinct operation names
		''' within one contract.
		''' </summary>
		<OperationContract(Action:="http://stancode.dmu.dk/#SubCodeListSelectedVersionGet", ReplyAction:="*"), FaultContract(GetType(FaultMessageStructureType), Action:="http://stancode.dmu.dk/#SubCodeListSelectedVersionGet", Name:="FaultMessageStructure")> 
		<XmlSerializerFormat(SupportFaults:=True)> 
		Function SubCodeListSelectedVersionGet(request As ImportUtilities2.Stancode.SubCodeListSelectedVersionGetRequest) As SubCodeListSelectedVersionGetResponse

    End Interface

End Namespace
