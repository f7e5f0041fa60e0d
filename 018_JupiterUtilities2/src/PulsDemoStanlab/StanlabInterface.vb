' Defines the client-side contract for a SOAP service with four operations, each sending one
' wrapped request object and getting back a matching response object. The contract namespace and
' the per-operation action names must match the service's messages exactly, or calls will not be
' dispatched.
Option Strict On
Option Explicit On


Namespace PulsDemoStanlab
    
    ''' <summary>
    ''' ConfigurationName is the contract name that endpoint configuration must give to bind to this
    ''' interface.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(Namespace:="urn:oio:miljoeportal:stanlab:1.0.0", ConfigurationName:="PulsDemoStanlab.StanlabInterface")>  _
    Public Interface StanlabInterface
        
        ''' <summary>
        ''' Action and ReplyAction are both the bare operation name. SupportFaults lets SOAP faults
        ''' be handled with the XmlSerializer used here.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="IsAlive", ReplyAction:="IsAlive"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function IsAlive(ByVal request As JupiterUtilities2.PulsDemoStanlab.IsAliveRequest) As JupiterUtilities2.PulsDemoStanlab.IsAliveResponse
        
        ''' <summary>
        ''' Uses the same action-naming and serializer settings as IsAlive.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="SaveResults", ReplyAction:="SaveResults"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SaveResults(ByVal request As JupiterUtilities2.PulsDemoStanlab.SaveResultsRequest) As JupiterUtilities2.PulsDemoStanlab.SaveResultsResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="FindResults", ReplyAction:="FindResults"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function FindResults(ByVal request As JupiterUtilities2.PulsDemoStanlab.FindResultsRequest) As JupiterUtilities2.PulsDemoStanlab.FindResultsResponse
        
        ''' <summary>
        ''' Uses the same action-naming and serializer settings as IsAlive.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="DeactivateResults", ReplyAction:="DeactivateResults"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DeactivateResults(ByVal request As JupiterUtilities2.PulsDemoStanlab.DeactivateResultsRequest) As JupiterUtilities2.PulsDemoStanlab.DeactivateResultsResponse
        
    End Interface
    
End Namespace
