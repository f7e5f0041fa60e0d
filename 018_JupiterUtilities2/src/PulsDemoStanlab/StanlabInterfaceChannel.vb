' Channel interface of the Stanlab service contract (StanlabInterface.vb), as svcutil writes it.
Namespace PulsDemoStanlab
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Interface StanlabInterfaceChannel
        Inherits StanlabInterface, System.ServiceModel.IClientChannel
    End Interface
End Namespace
