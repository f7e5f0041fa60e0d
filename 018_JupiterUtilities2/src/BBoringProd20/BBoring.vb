' Declares a WCF service contract for a SOAP service in which each function takes one request
' object and returns one response object. The proxy picks the remote operation by each function's
' Action string, not by its name. Every operation uses XmlSerializer formatting with SupportFaults
' set, so request, reply and fault bodies are written and read by XmlSerializer. Callers build a
' request, call the matching function on a proxy or channel that implements this interface, and
' read the typed response. The contract keeps no state and sets no session or call order, so
' operations can be called independently in any order. Option Strict and Option Explicit make
' every conversion and declaration in the file explicit.
Option Strict On
Option Explicit On


Namespace BBoringProd20
    
    ''' <summary>
    ''' The contract Namespace is the XML namespace the contract's messages and metadata are
    ''' qualified with, so it must equal the service's namespace exactly. ConfigurationName is the
    ''' string an endpoint's contract setting in configuration must match. Renaming the interface
    ''' therefore leaves configuration working, but changing ConfigurationName breaks any endpoint
    ''' that names the old value. GeneratedCodeAttribute only marks the interface as tool-produced
    ''' for analyzers and does not change runtime behaviour.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(Namespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/", ConfigurationName:="BBoringProd20.BBoring")>  _
    Public Interface BBoring
        
        ''' <summary>
        ''' Action and ReplyAction are compared as exact strings, case included, so the lower-case
        ''' isAlive inside both URIs must stay as written. Unlike most operations below, the
        ''' response type here, isAliveResponse, has no trailing 1. Callers must use the type
        ''' exactly as declared.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/isAliveRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/isAliveResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function isAlive(ByVal request As JupiterUtilities2.BBoringProd20.isAliveRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.isAliveResponse
        
        ''' <summary>
        ''' The Action is built from two literals joined with the ampersand at compile time.
        ''' ProjectPhaseUpdateReq followed by uest gives the one constant ending in
        ''' ProjectPhaseUpdateRequest, so the break point has no effect. A stray space at either
        ''' side of the join would change the action, and the service would no longer match the
        ''' operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/ProjectPhaseUpdateReq"& _ 
            "uest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/ProjectPhaseUpdateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ProjectPhaseUpdate(ByVal request As JupiterUtilities2.BBoringProd20.ProjectPhaseUpdateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.ProjectPhaseUpdateResponse1
        
        ''' <summary>
        ''' ProjectPhaseReadReque and st join into the action ending in ProjectPhaseReadRequest.
        ''' ReplyAction names the action header of the reply message. The return type carries the
        ''' suffix 1, ProjectPhaseReadResponse1, which is the name to use when reading the result.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/ProjectPhaseReadReque"& _ 
            "st", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/ProjectPhaseReadResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ProjectPhaseRead(ByVal request As JupiterUtilities2.BBoringProd20.ProjectPhaseReadRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.ProjectPhaseReadResponse1
        
        ''' <summary>
        ''' ProjectPhaseDeleteRequ and est join into ProjectPhaseDeleteRequest.
        ''' MessageParameterAttribute on the return declares the returned value's part name as
        ''' return, matching the element name the service uses in its reply. Changing it would
        ''' change how the reply body is read.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/ProjectPhaseDeleteRequ"& _ 
            "est", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/ProjectPhaseDeleteResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ProjectPhaseDelete(ByVal request As JupiterUtilities2.BBoringProd20.ProjectPhaseDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.ProjectPhaseDeleteResponse1
        
        ''' <summary>
        ''' The response type SampleSearchByProjectPhaseResponse has no trailing 1, while the
        ''' Update, Read and Delete operations above return types ending in 1. Code that switches
        ''' between operations must use each return type exactly as declared, not assume one naming
        ''' pattern.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleSearchByProjectP"& _ 
            "haseRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleSearchByProjectPhaseResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleSearchByProjectPhase(ByVal request As JupiterUtilities2.BBoringProd20.SampleSearchByProjectPhaseRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.SampleSearchByProjectPhaseResponse
        
        ''' <summary>
        ''' SampleSearchByLocalit and yRequest join into SampleSearchByLocalityRequest. Like the
        ''' search above, this returns a type without the suffix 1, so the two search operations
        ''' share that naming, which differs from the create, read, update and delete operations.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleSearchByLocalit"& _ 
            "yRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleSearchByLocalityResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleSearchByLocality(ByVal request As JupiterUtilities2.BBoringProd20.SampleSearchByLocalityRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.SampleSearchByLocalityResponse
        
        ''' <summary>
        ''' WaterSampleDeleteRequ and est join into WaterSampleDeleteRequest. The create, read and
        ''' update operations for the same name stem come later in the interface. Declaration order
        ''' inside a service contract has no effect on dispatch, which goes only by Action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/WaterSampleDeleteRequ"& _ 
            "est", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/WaterSampleDeleteResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function WaterSampleDelete(ByVal request As JupiterUtilities2.BBoringProd20.WaterSampleDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.WaterSampleDeleteResponse1
        
        ''' <summary>
        ''' SoilSampleCreateReques and t join into SoilSampleCreateRequest. SupportFaults:=true
        ''' makes fault details use XmlSerializer as well, so any fault detail types must be
        ''' serializable by XmlSerializer to be read back.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SoilSampleCreateReques"& _ 
            "t", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SoilSampleCreateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SoilSampleCreate(ByVal request As JupiterUtilities2.BBoringProd20.SoilSampleCreateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.SoilSampleCreateResponse1
        
        ''' <summary>
        ''' SoilSampleReadReques and t join into SoilSampleReadRequest. The return is
        ''' SoilSampleReadResponse1. The request and response classes are referenced by full name,
        ''' so the signature resolves no matter which namespaces are imported.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SoilSampleReadReques"& _ 
            "t", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SoilSampleReadResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SoilSampleRead(ByVal request As JupiterUtilities2.BBoringProd20.SoilSampleReadRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.SoilSampleReadResponse1
        
        ''' <summary>
        ''' SoilSampleUpdateReque and st join into SoilSampleUpdateRequest. Because the break falls
        ''' mid-word at a different offset for each operation, compare joined strings, not the split
        ''' pieces, when checking an action against the service.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SoilSampleUpdateReque"& _ 
            "st", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SoilSampleUpdateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SoilSampleUpdate(ByVal request As JupiterUtilities2.BBoringProd20.SoilSampleUpdateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.SoilSampleUpdateResponse1
        
        ''' <summary>
        ''' SoilSampleDeleteReque and st join into SoilSampleDeleteRequest, which completes the four
        ''' soil sample operations declared together. No fault contract is declared here, so a
        ''' service fault reaches the caller as an untyped FaultException.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SoilSampleDeleteReque"& _ 
            "st", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SoilSampleDeleteResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SoilSampleDelete(ByVal request As JupiterUtilities2.BBoringProd20.SoilSampleDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.SoilSampleDeleteResponse1
        
        ''' <summary>
        ''' The Action and ReplyAction here each fit in a single literal, so no concatenation is
        ''' involved. The pattern is the same as elsewhere: the contract namespace URI, then
        ''' /BBoring/, then the operation name followed by Request or Response.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeReadRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeReadResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeRead(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeReadRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeReadResponse1
        
        ''' <summary>
        ''' This is also a single-literal action, ending in LocalityReadRequest. The return type
        ''' LocalityReadResponse1 keeps the suffix 1 used by the other single-entity read operations
        ''' in this contract.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/LocalityReadRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/LocalityReadResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function LocalityRead(ByVal request As JupiterUtilities2.BBoringProd20.LocalityReadRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.LocalityReadResponse1
        
        ''' <summary>
        ''' BoreholeGeologyReadRe and quest join into BoreholeGeologyReadRequest. The function name
        ''' and the action's operation segment agree here. A proxy is still matched by the Action
        ''' string, so renaming the function alone would not change the wire call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeologyReadRe"& _ 
            "quest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeologyReadResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeologyRead(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeologyReadRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeGeologyReadResponse1
        
        ''' <summary>
        ''' BoreholeGeologyCreate and Request join into BoreholeGeologyCreateRequest. This break
        ''' falls on a word boundary, while most others fall mid-word; either way the joined
        ''' constant is what goes on the wire.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeologyCreate"& _ 
            "Request", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeologyCreateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeologyCreate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeologyCreateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeGeologyCreateResponse1
        
        ''' <summary>
        ''' BoreholeGeologyUpdate and Request join into BoreholeGeologyUpdateRequest. The return
        ''' type BoreholeGeologyUpdateResponse1 ends in 1, whereas the geology child-delete
        ''' operations below return types without it.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeologyUpdate"& _ 
            "Request", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeologyUpdateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeologyUpdate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeologyUpdateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeGeologyUpdateResponse1
        
        ''' <summary>
        ''' BoreholeGeologyFossil and sDeleteRequest join into BoreholeGeologyFossilsDeleteRequest,
        ''' so the plural s comes from the second literal. The return type
        ''' BoreholeGeologyFossilsDeleteResponse has no suffix 1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeologyFossil"& _ 
            "sDeleteRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeologyFossilsDeleteResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeologyFossilsDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeologyFossilsDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeGeologyFossilsDeleteResponse
        
        ''' <summary>
        ''' AirSampleCreateReques and t join into AirSampleCreateRequest. This opens the four air
        ''' sample operations, which follow the same create, read, update, delete layout and the
        ''' same suffix-1 return naming as the soil sample group.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/AirSampleCreateReques"& _ 
            "t", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/AirSampleCreateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function AirSampleCreate(ByVal request As JupiterUtilities2.BBoringProd20.AirSampleCreateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.AirSampleCreateResponse1
        
        ''' <summary>
        ''' AirSampleReadReques and t join into AirSampleReadRequest, and the return is
        ''' AirSampleReadResponse1. ReplyAction needs no join because it fits in one literal.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/AirSampleReadReques"& _ 
            "t", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/AirSampleReadResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function AirSampleRead(ByVal request As JupiterUtilities2.BBoringProd20.AirSampleReadRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.AirSampleReadResponse1
        
        ''' <summary>
        ''' AirSampleUpdateReque and st join into AirSampleUpdateRequest. The request object is the
        ''' operation's single argument, so any added input must go into that request type, not into
        ''' an extra parameter on this signature.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/AirSampleUpdateReque"& _ 
            "st", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/AirSampleUpdateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function AirSampleUpdate(ByVal request As JupiterUtilities2.BBoringProd20.AirSampleUpdateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.AirSampleUpdateResponse1
        
        ''' <summary>
        ''' AirSampleDeleteReque and st join into AirSampleDeleteRequest, and the result is
        ''' AirSampleDeleteResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/AirSampleDeleteReque"& _ 
            "st", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/AirSampleDeleteResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function AirSampleDelete(ByVal request As JupiterUtilities2.BBoringProd20.AirSampleDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.AirSampleDeleteResponse1
        
        ''' <summary>
        ''' LocalityCreateReques and t join into LocalityCreateRequest. This operation and the
        ''' locality update and delete below complete a set with LocalityRead, which is declared
        ''' earlier on its own.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/LocalityCreateReques"& _ 
            "t", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/LocalityCreateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function LocalityCreate(ByVal request As JupiterUtilities2.BBoringProd20.LocalityCreateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.LocalityCreateResponse1
        
        ''' <summary>
        ''' LocalityUpdateReques and t join into LocalityUpdateRequest. The return type is
        ''' LocalityUpdateResponse1. As with every operation here, the call is request-reply, since
        ''' IsOneWay is not set, and it blocks until the reply or a fault arrives.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/LocalityUpdateReques"& _ 
            "t", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/LocalityUpdateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function LocalityUpdate(ByVal request As JupiterUtilities2.BBoringProd20.LocalityUpdateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.LocalityUpdateResponse1
        
        ''' <summary>
        ''' LocalityDeleteReques and t join into LocalityDeleteRequest. The response type
        ''' LocalityDeleteResponse1 is distinct from the PlantLocalityDelete response declared next,
        ''' even though the operation names overlap.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/LocalityDeleteReques"& _ 
            "t", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/LocalityDeleteResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function LocalityDelete(ByVal request As JupiterUtilities2.BBoringProd20.LocalityDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.LocalityDeleteResponse1
        
        ''' <summary>
        ''' PlantLocalityDeleteRe and quest join into PlantLocalityDeleteRequest. The return type
        ''' PlantLocalityDeleteResponse has no suffix 1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/PlantLocalityDeleteRe"& _ 
            "quest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/PlantLocalityDeleteResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function PlantLocalityDelete(ByVal request As JupiterUtilities2.BBoringProd20.PlantLocalityDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.PlantLocalityDeleteResponse
        
        ''' <summary>
        ''' SearchBoreholeBoundin and gBoxRequest join into SearchBoreholeBoundingBoxRequest. The
        ''' return type SearchBoreholeBoundingBoxResponse has no suffix 1, like the two sample
        ''' search operations.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SearchBoreholeBoundin"& _ 
            "gBoxRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SearchBoreholeBoundingBoxResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SearchBoreholeBoundingBox(ByVal request As JupiterUtilities2.BBoringProd20.SearchBoreholeBoundingBoxRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.SearchBoreholeBoundingBoxResponse
        
        ''' <summary>
        ''' BoreholeEnvironmentRea and dRequest join into BoreholeEnvironmentReadRequest. This group
        ''' declares Read, then Update, then Create, an order that has no effect because each call
        ''' is dispatched by its own Action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeEnvironmentRea"& _ 
            "dRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeEnvironmentReadResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeEnvironmentRead(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentReadRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeEnvironmentReadResponse1
        
        ''' <summary>
        ''' BoreholeEnvironmentUpd and ateRequest join into BoreholeEnvironmentUpdateRequest, and
        ''' the return is BoreholeEnvironmentUpdateResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeEnvironmentUpd"& _ 
            "ateRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeEnvironmentUpdateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeEnvironmentUpdate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentUpdateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeEnvironmentUpdateResponse1
        
        ''' <summary>
        ''' BoreholeEnvironmentCre and ateRequest join into BoreholeEnvironmentCreateRequest. The
        ''' matching child-delete operations for this stem, Chrono, Climate and Deposit, are
        ''' declared further down and return types without the suffix 1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeEnvironmentCre"& _ 
            "ateRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeEnvironmentCreateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeEnvironmentCreate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentCreateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeEnvironmentCreateResponse1
        
        ''' <summary>
        ''' SampleSiteReadReques and t join into SampleSiteReadRequest. SampleSiteCreate is declared
        ''' much later in the interface, and that position does not affect how it is called.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleSiteReadReques"& _ 
            "t", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleSiteReadResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleSiteRead(ByVal request As JupiterUtilities2.BBoringProd20.SampleSiteReadRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.SampleSiteReadResponse1
        
        ''' <summary>
        ''' SampleSiteUpdateReque and st join into SampleSiteUpdateRequest, and the return is
        ''' SampleSiteUpdateResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleSiteUpdateReque"& _ 
            "st", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleSiteUpdateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleSiteUpdate(ByVal request As JupiterUtilities2.BBoringProd20.SampleSiteUpdateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.SampleSiteUpdateResponse1
        
        ''' <summary>
        ''' SampleSiteDeleteReque and st join into SampleSiteDeleteRequest. The response type
        ''' SampleSiteDeleteResponse1 is separate from SampleSiteLocalityDeleteResponse1 below, so
        ''' the two results cannot be used in place of each other.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleSiteDeleteReque"& _ 
            "st", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleSiteDeleteResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleSiteDelete(ByVal request As JupiterUtilities2.BBoringProd20.SampleSiteDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.SampleSiteDeleteResponse1
        
        ''' <summary>
        ''' SampleSiteLocalityDel and eteRequest join into SampleSiteLocalityDeleteRequest. Here the
        ''' break splits the word Delete itself, which is why the join must be read across both
        ''' lines before the action is compared.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleSiteLocalityDel"& _ 
            "eteRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleSiteLocalityDeleteResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleSiteLocalityDelete(ByVal request As JupiterUtilities2.BBoringProd20.SampleSiteLocalityDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.SampleSiteLocalityDeleteResponse1
        
        ''' <summary>
        ''' WaterSampleCreateReq and uest join into WaterSampleCreateRequest. Together with
        ''' WaterSampleDelete declared earlier, this and the next two give the full set of water
        ''' sample operations.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/WaterSampleCreateReq"& _ 
            "uest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/WaterSampleCreateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function WaterSampleCreate(ByVal request As JupiterUtilities2.BBoringProd20.WaterSampleCreateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.WaterSampleCreateResponse1
        
        ''' <summary>
        ''' WaterSampleReadReque and st join into WaterSampleReadRequest, and the result is
        ''' WaterSampleReadResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/WaterSampleReadReque"& _ 
            "st", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/WaterSampleReadResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function WaterSampleRead(ByVal request As JupiterUtilities2.BBoringProd20.WaterSampleReadRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.WaterSampleReadResponse1
        
        ''' <summary>
        ''' WaterSampleUpdateReq and uest join into WaterSampleUpdateRequest. XmlSerializer
        ''' formatting applies per operation, so any operation added to this interface needs the
        ''' same attribute to serialize the same way as its neighbours.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/WaterSampleUpdateReq"& _ 
            "uest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/WaterSampleUpdateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function WaterSampleUpdate(ByVal request As JupiterUtilities2.BBoringProd20.WaterSampleUpdateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.WaterSampleUpdateResponse1
        
        ''' <summary>
        ''' BoreholeCreateReques and t join into BoreholeCreateRequest. This begins the borehole
        ''' create, update and delete operations, while BoreholeRead is declared earlier as a
        ''' single-literal action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeCreateReques"& _ 
            "t", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeCreateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeCreate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeCreateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeCreateResponse1
        
        ''' <summary>
        ''' BoreholeUpdateReques and t join into BoreholeUpdateRequest, and the return type is
        ''' BoreholeUpdateResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeUpdateReques"& _ 
            "t", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeUpdateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeUpdate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeUpdateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeUpdateResponse1
        
        ''' <summary>
        ''' BoreholeDeleteReques and t join into BoreholeDeleteRequest. The reply type
        ''' BoreholeDeleteResponse1 is the one to inspect for the outcome; a failure reported by the
        ''' service as a SOAP fault is raised as an exception instead.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeDeleteReques"& _ 
            "t", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeDeleteResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeDeleteResponse1
        
        ''' <summary>
        ''' BorhLocalityDeleteRequ and est join into BorhLocalityDeleteRequest. The Borh spelling
        ''' appears in the function name, the action and both message types, and all four must stay
        ''' the same for the call to match.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BorhLocalityDeleteRequ"& _ 
            "est", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BorhLocalityDeleteResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BorhLocalityDelete(ByVal request As JupiterUtilities2.BBoringProd20.BorhLocalityDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BorhLocalityDeleteResponse1
        
        ''' <summary>
        ''' BoreholeConstructionR and eadRequest join into BoreholeConstructionReadRequest. The
        ''' construction child-delete operations further down share this stem and return types
        ''' without the suffix 1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeConstructionR"& _ 
            "eadRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeConstructionReadResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeConstructionRead(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeConstructionReadRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeConstructionReadResponse1
        
        ''' <summary>
        ''' BoreholeConstruction and CreateRequest join into BoreholeConstructionCreateRequest, and
        ''' the return is BoreholeConstructionCreateResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeConstruction"& _ 
            "CreateRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeConstructionCreateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeConstructionCreate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeConstructionCreateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeConstructionCreateResponse1
        
        ''' <summary>
        ''' BoreholeConstruction and UpdateRequest join into BoreholeConstructionUpdateRequest. The
        ''' return type name ends in Response1, like the other construction read and create
        ''' operations.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeConstruction"& _ 
            "UpdateRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeConstructionUpdateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeConstructionUpdate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeConstructionUpdateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeConstructionUpdateResponse1
        
        ''' <summary>
        ''' LocalityGeotechDocU and pdateRequest join into LocalityGeotechDocUpdateRequest. The
        ''' create, read and list operations for this stem are declared later, and only the Action
        ''' strings tie them together on the wire.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/LocalityGeotechDocU"& _ 
            "pdateRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/LocalityGeotechDocUpdateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function LocalityGeotechDocUpdate(ByVal request As JupiterUtilities2.BBoringProd20.LocalityGeotechDocUpdateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.LocalityGeotechDocUpdateResponse1
        
        ''' <summary>
        ''' LocalityGeotechDocD and eleteRequest join into LocalityGeotechDocDeleteRequest, and the
        ''' return is LocalityGeotechDocDeleteResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/LocalityGeotechDocD"& _ 
            "eleteRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/LocalityGeotechDocDeleteResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function LocalityGeotechDocDelete(ByVal request As JupiterUtilities2.BBoringProd20.LocalityGeotechDocDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.LocalityGeotechDocDeleteResponse1
        
        ''' <summary>
        ''' BoreholeGeotechCreate and Request join into BoreholeGeotechCreateRequest. This starts
        ''' the four borehole geotech operations declared together, all returning types that end in
        ''' 1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeotechCreate"& _ 
            "Request", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeotechCreateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeotechCreate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeotechCreateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeGeotechCreateResponse1
        
        ''' <summary>
        ''' BoreholeGeotechRead and Request join into BoreholeGeotechReadRequest. The geotech report
        ''' operations are separate, with their own request types under the BoreholeGeotechReport
        ''' stem.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeotechRead"& _ 
            "Request", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeotechReadResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeotechRead(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeotechReadRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeGeotechReadResponse1
        
        ''' <summary>
        ''' BoreholeGeotechUpdat and eRequest join into BoreholeGeotechUpdateRequest, and the result
        ''' is BoreholeGeotechUpdateResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeotechUpdat"& _ 
            "eRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeotechUpdateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeotechUpdate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeotechUpdateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeGeotechUpdateResponse1
        
        ''' <summary>
        ''' BoreholeGeotechDelet and eRequest join into BoreholeGeotechDeleteRequest. The
        ''' single-argument, single-return shape matches the rest of the contract.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeotechDelet"& _ 
            "eRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeotechDeleteResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeotechDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeotechDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeGeotechDeleteResponse1
        
        ''' <summary>
        ''' Both strings are split here. BoreholeEnvironmentC plus hronoDeleteRequest gives the
        ''' action ending in BoreholeEnvironmentChronoDeleteRequest. The reply literal ending in
        ''' Respons plus e gives the one ending in BoreholeEnvironmentChronoDeleteResponse. The
        ''' return type has no suffix 1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeEnvironmentC"& _ 
            "hronoDeleteRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeEnvironmentChronoDeleteRespons"& _ 
            "e"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeEnvironmentChronoDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentChronoDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeEnvironmentChronoDeleteResponse
        
        ''' <summary>
        ''' BoreholeEnvironmentC plus limateDeleteRequest gives
        ''' BoreholeEnvironmentClimateDeleteRequest, and the reply pieces ending in Resp and onse
        ''' give BoreholeEnvironmentClimateDeleteResponse. The same prefix literal as the Chrono
        ''' operation is completed differently here, so the two actions stay distinct.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeEnvironmentC"& _ 
            "limateDeleteRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeEnvironmentClimateDeleteResp"& _ 
            "onse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeEnvironmentClimateDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentClimateDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeEnvironmentClimateDeleteResponse
        
        ''' <summary>
        ''' BoreholeEnvironmentD plus epositDeleteRequest gives
        ''' BoreholeEnvironmentDepositDeleteRequest, and the reply pieces Respo and nse join into
        ''' the matching response action. The return type BoreholeEnvironmentDepositDeleteResponse
        ''' has no suffix 1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeEnvironmentD"& _ 
            "epositDeleteRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeEnvironmentDepositDeleteRespo"& _ 
            "nse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeEnvironmentDepositDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeEnvironmentDepositDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeEnvironmentDepositDeleteResponse
        
        ''' <summary>
        ''' BoreholeConstruction plus IntakeDeleteRequest gives
        ''' BoreholeConstructionIntakeDeleteRequest, and the ReplyAction joins Resp and onse. This
        ''' starts a run of construction child deletes that all follow this three-line attribute
        ''' layout.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeConstruction"& _ 
            "IntakeDeleteRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeConstructionIntakeDeleteResp"& _ 
            "onse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeConstructionIntakeDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeConstructionIntakeDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeConstructionIntakeDeleteResponse
        
        ''' <summary>
        ''' BoreholeConstruction plus ScreenDeleteRequest gives
        ''' BoreholeConstructionScreenDeleteRequest, and the reply joins Res and ponse. The return
        ''' type BoreholeConstructionScreenDeleteResponse has no suffix 1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeConstruction"& _ 
            "ScreenDeleteRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeConstructionScreenDeleteRes"& _ 
            "ponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeConstructionScreenDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeConstructionScreenDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeConstructionScreenDeleteResponse
        
        ''' <summary>
        ''' BoreholeConstruction plus CasingDeleteRequest gives
        ''' BoreholeConstructionCasingDeleteRequest, and the reply joins Res and ponse into
        ''' BoreholeConstructionCasingDeleteResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeConstruction"& _ 
            "CasingDeleteRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeConstructionCasingDeleteRes"& _ 
            "ponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeConstructionCasingDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeConstructionCasingDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeConstructionCasingDeleteResponse
        
        ''' <summary>
        ''' BoreholeConstruction plus WatlevMPDeleteRequest gives
        ''' BoreholeConstructionWatlevMPDeleteRequest. The reply pieces ending in Dele and
        ''' teResponse join into BoreholeConstructionWatlevMPDeleteResponse, and the mixed-case
        ''' WatlevMP must match exactly.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeConstruction"& _ 
            "WatlevMPDeleteRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeConstructionWatlevMPDele"& _ 
            "teResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeConstructionWatlevMPDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeConstructionWatlevMPDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeConstructionWatlevMPDeleteResponse
        
        ''' <summary>
        ''' BoreholeConstruction plus GroutDeleteRequest gives
        ''' BoreholeConstructionGroutDeleteRequest, and the reply joins Res and ponse. The return
        ''' type is BoreholeConstructionGroutDeleteResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeConstruction"& _ 
            "GroutDeleteRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeConstructionGroutDeleteRes"& _ 
            "ponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeConstructionGroutDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeConstructionGroutDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeConstructionGroutDeleteResponse
        
        ''' <summary>
        ''' BoreholeConstruction plus BorhDiamDeleteRequest gives
        ''' BoreholeConstructionBorhDiamDeleteRequest, and the reply joins Dele and teResponse.
        ''' BorhDiam stays exactly as written in every name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeConstruction"& _ 
            "BorhDiamDeleteRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeConstructionBorhDiamDele"& _ 
            "teResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeConstructionBorhDiamDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeConstructionBorhDiamDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeConstructionBorhDiamDeleteResponse
        
        ''' <summary>
        ''' BoreholeConstruction plus DrilMethDeleteRequest gives
        ''' BoreholeConstructionDrilMethDeleteRequest, and the reply pieces join into
        ''' BoreholeConstructionDrilMethDeleteResponse. The return type has no suffix 1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeConstruction"& _ 
            "DrilMethDeleteRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeConstructionDrilMethDele"& _ 
            "teResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeConstructionDrilMethDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeConstructionDrilMethDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeConstructionDrilMethDeleteResponse
        
        ''' <summary>
        ''' BoreholeConstruction plus GravPackDeleteRequest gives
        ''' BoreholeConstructionGravPackDeleteRequest, and the reply joins Dele and teResponse. This
        ''' is the last operation in the three-line construction-delete run.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeConstruction"& _ 
            "GravPackDeleteRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeConstructionGravPackDele"& _ 
            "teResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeConstructionGravPackDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeConstructionGravPackDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeConstructionGravPackDeleteResponse
        
        ''' <summary>
        ''' BoreholeGeotechRepor and tDeleteRequest join into BoreholeGeotechReportDeleteRequest.
        ''' Unlike the child deletes above, this delete returns a type ending in 1,
        ''' BoreholeGeotechReportDeleteResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeotechRepor"& _ 
            "tDeleteRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeotechReportDeleteResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeotechReportDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeGeotechReportDeleteResponse1
        
        ''' <summary>
        ''' BoreholeGeotechRepor and tListRequest join into BoreholeGeotechReportListRequest. The
        ''' List result type BoreholeGeotechReportListResponse1 is distinct from the single-report
        ''' Read result declared later.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeotechRepor"& _ 
            "tListRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeotechReportListResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeotechReportList(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportListRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeGeotechReportListResponse1
        
        ''' <summary>
        ''' LocalityGeotechDocR and eadRequest join into LocalityGeotechDocReadRequest, and the
        ''' return is LocalityGeotechDocReadResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/LocalityGeotechDocR"& _ 
            "eadRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/LocalityGeotechDocReadResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function LocalityGeotechDocRead(ByVal request As JupiterUtilities2.BBoringProd20.LocalityGeotechDocReadRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.LocalityGeotechDocReadResponse1
        
        ''' <summary>
        ''' LocalityGeotechDocL and istRequest join into LocalityGeotechDocListRequest. The list and
        ''' read operations use separate request and response types, so one result cannot be passed
        ''' where the other is expected.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/LocalityGeotechDocL"& _ 
            "istRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/LocalityGeotechDocListResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function LocalityGeotechDocList(ByVal request As JupiterUtilities2.BBoringProd20.LocalityGeotechDocListRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.LocalityGeotechDocListResponse1
        
        ''' <summary>
        ''' LocalityGeotechDocC and reateRequest join into LocalityGeotechDocCreateRequest. This
        ''' completes the locality geotech document operations spread across the interface.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/LocalityGeotechDocC"& _ 
            "reateRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/LocalityGeotechDocCreateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function LocalityGeotechDocCreate(ByVal request As JupiterUtilities2.BBoringProd20.LocalityGeotechDocCreateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.LocalityGeotechDocCreateResponse1
        
        ''' <summary>
        ''' SampleSupplRemarksD and eleteRequest join into SampleSupplRemarksDeleteRequest. The
        ''' return type SampleSupplRemarksDeleteResponse has no suffix 1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleSupplRemarksD"& _ 
            "eleteRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleSupplRemarksDeleteResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleSupplRemarksDelete(ByVal request As JupiterUtilities2.BBoringProd20.SampleSupplRemarksDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.SampleSupplRemarksDeleteResponse
        
        ''' <summary>
        ''' SampleApprovalReques and t join into SampleApprovalRequest, and the return is
        ''' SampleApprovalResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleApprovalReques"& _ 
            "t", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleApprovalResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleApproval(ByVal request As JupiterUtilities2.BBoringProd20.SampleApprovalRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.SampleApprovalResponse1
        
        ''' <summary>
        ''' SampleQualityMarkReq and uest join into SampleQualityMarkRequest. Here the return type
        ''' SampleQualityMarkResponse has no suffix 1, unlike the approval and finished operations
        ''' beside it.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleQualityMarkReq"& _ 
            "uest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleQualityMarkResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleQualityMark(ByVal request As JupiterUtilities2.BBoringProd20.SampleQualityMarkRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.SampleQualityMarkResponse
        
        ''' <summary>
        ''' SampleFinishedReques and t join into SampleFinishedRequest. The result type is
        ''' SampleFinishedResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleFinishedReques"& _ 
            "t", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleFinishedResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleFinished(ByVal request As JupiterUtilities2.BBoringProd20.SampleFinishedRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.SampleFinishedResponse1
        
        ''' <summary>
        ''' ProjectPhaseCreateReq and uest join into ProjectPhaseCreateRequest. The other project
        ''' phase operations are declared at the top of the interface, and that separation does not
        ''' change how any of them is called.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/ProjectPhaseCreateReq"& _ 
            "uest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/ProjectPhaseCreateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function ProjectPhaseCreate(ByVal request As JupiterUtilities2.BBoringProd20.ProjectPhaseCreateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.ProjectPhaseCreateResponse1
        
        ''' <summary>
        ''' SampleSiteCreateRequ and est join into SampleSiteCreateRequest, and the return is
        ''' SampleSiteCreateResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleSiteCreateRequ"& _ 
            "est", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleSiteCreateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleSiteCreate(ByVal request As JupiterUtilities2.BBoringProd20.SampleSiteCreateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.SampleSiteCreateResponse1
        
        ''' <summary>
        ''' Unlike the URI actions elsewhere, the request Action is the bare word DeactivateResults,
        ''' and it must match the service exactly. The FaultContract uses System.Exception as the
        ''' detail type, so a matching fault reaches the caller as FaultException(Of Exception). The
        ''' return carries no MessageParameter name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="DeactivateResults", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/DeactivateResultsResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(System.Exception), Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/DeactivateResults/Fault/Exce"& _ 
            "ption", Name:="Exception"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function DeactivateResults(ByVal request As JupiterUtilities2.BBoringProd20.DeactivateResultsRequest) As JupiterUtilities2.BBoringProd20.DeactivateResultsResponse
        
        ''' <summary>
        ''' AnalysisProcessingUpd and ateRequest join into AnalysisProcessingUpdateRequest. This
        ''' operation uses the usual URI action and the part name return, not the bare-word style of
        ''' the Results operations around it.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/AnalysisProcessingUpd"& _ 
            "ateRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/AnalysisProcessingUpdateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function AnalysisProcessingUpdate(ByVal request As JupiterUtilities2.BBoringProd20.AnalysisProcessingUpdateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.AnalysisProcessingUpdateResponse1
        
        ''' <summary>
        ''' BoreholeGeotechRepor and tReadRequest join into BoreholeGeotechReportReadRequest, and
        ''' the return is BoreholeGeotechReportReadResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeotechRepor"& _ 
            "tReadRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeotechReportReadResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeotechReportRead(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportReadRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeGeotechReportReadResponse1
        
        ''' <summary>
        ''' BoreholeGeotechRepor and tCreateRequest join into BoreholeGeotechReportCreateRequest.
        ''' Four operations with this report stem share the same prefix literal and differ only in
        ''' the second piece.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeotechRepor"& _ 
            "tCreateRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeotechReportCreateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeotechReportCreate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportCreateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeGeotechReportCreateResponse1
        
        ''' <summary>
        ''' BoreholeGeotechRepor and tUpdateRequest join into BoreholeGeotechReportUpdateRequest.
        ''' The result type is BoreholeGeotechReportUpdateResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeotechRepor"& _ 
            "tUpdateRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeotechReportUpdateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeotechReportUpdate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeotechReportUpdateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeGeotechReportUpdateResponse1
        
        ''' <summary>
        ''' SaveResults follows the DeactivateResults pattern: a bare-word Action, a ReplyAction
        ''' URI, and a fault contract whose Action joins Exce and ption. An undeclared fault still
        ''' surfaces as a plain FaultException. The return type SaveResultsResponse has no part name
        ''' set.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="SaveResults", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SaveResultsResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(System.Exception), Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SaveResults/Fault/Exce"& _ 
            "ption", Name:="Exception"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SaveResults(ByVal request As JupiterUtilities2.BBoringProd20.SaveResultsRequest) As JupiterUtilities2.BBoringProd20.SaveResultsResponse
        
        ''' <summary>
        ''' FindResults follows the same bare-word action and System.Exception fault contract as
        ''' SaveResults. The fault Action is the namespace URI, then
        ''' /BBoring/FindResults/Fault/Exception, with Name Exception identifying the fault detail.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="FindResults", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/FindResultsResponse"),  _
         System.ServiceModel.FaultContractAttribute(GetType(System.Exception), Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/FindResults/Fault/Exce"& _ 
            "ption", Name:="Exception"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function FindResults(ByVal request As JupiterUtilities2.BBoringProd20.FindResultsRequest) As JupiterUtilities2.BBoringProd20.FindResultsResponse
        
        ''' <summary>
        ''' SampleAnalysisReport and DeleteRequest join into SampleAnalysisReportDeleteRequest. The
        ''' return type is SampleAnalysisReportDeleteResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleAnalysisReport"& _ 
            "DeleteRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleAnalysisReportDeleteResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleAnalysisReportDelete(ByVal request As JupiterUtilities2.BBoringProd20.SampleAnalysisReportDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.SampleAnalysisReportDeleteResponse1
        
        ''' <summary>
        ''' SampleRejectRequest and CreateRequest join into SampleRejectRequestCreateRequest. The
        ''' word Request therefore appears twice in the action, and both occurrences are part of the
        ''' operation's identity.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleRejectRequest"& _ 
            "CreateRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleRejectRequestCreateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleRejectRequestCreate(ByVal request As JupiterUtilities2.BBoringProd20.SampleRejectRequestCreateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.SampleRejectRequestCreateResponse1
        
        ''' <summary>
        ''' SampleRejectRequestR and eadRequest join into SampleRejectRequestReadRequest. The return
        ''' type is SampleRejectRequestReadResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleRejectRequestR"& _ 
            "eadRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/SampleRejectRequestReadResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function SampleRejectRequestRead(ByVal request As JupiterUtilities2.BBoringProd20.SampleRejectRequestReadRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.SampleRejectRequestReadResponse1
        
        ''' <summary>
        ''' BoreholeBoreDocCreat and eRequest join into BoreholeBoreDocCreateRequest, and the return
        ''' is BoreholeBoreDocCreateResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeBoreDocCreat"& _ 
            "eRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeBoreDocCreateResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeBoreDocCreate(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeBoreDocCreateRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeBoreDocCreateResponse1
        
        ''' <summary>
        ''' BoreholeBoreDocDele and teRequest join into BoreholeBoreDocDeleteRequest. The result
        ''' type is BoreholeBoreDocDeleteResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeBoreDocDele"& _ 
            "teRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeBoreDocDeleteResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeBoreDocDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeBoreDocDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeBoreDocDeleteResponse1
        
        ''' <summary>
        ''' BoreholeGeologyLith and SampDeleteRequest join into
        ''' BoreholeGeologyLithSampDeleteRequest. The return type has no suffix 1, like the other
        ''' geology child deletes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeologyLith"& _ 
            "SampDeleteRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeologyLithSampDeleteResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeologyLithSampDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeologyLithSampDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeGeologyLithSampDeleteResponse
        
        ''' <summary>
        ''' BoreholeGeologyMine and ralsDeleteRequest join into
        ''' BoreholeGeologyMineralsDeleteRequest. The return type is
        ''' BoreholeGeologyMineralsDeleteResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeologyMine"& _ 
            "ralsDeleteRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeologyMineralsDeleteResponse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeologyMineralsDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeologyMineralsDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeGeologyMineralsDeleteResponse
        
        ''' <summary>
        ''' BoreholeGeologyMino plus rCompsDeleteRequest gives
        ''' BoreholeGeologyMinorCompsDeleteRequest. The ReplyAction also spans two literals, Resp
        ''' and onse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeologyMino"& _ 
            "rCompsDeleteRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeologyMinorCompsDeleteResp"& _ 
            "onse"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeologyMinorCompsDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeologyMinorCompsDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeGeologyMinorCompsDeleteResponse
        
        ''' <summary>
        ''' BoreholeGeologyAnaly plus sesDeleteRequest gives BoreholeGeologyAnalysesDeleteRequest,
        ''' and the reply joins Respons and e. This is the last operation in the contract, and its
        ''' return type BoreholeGeologyAnalysesDeleteResponse has no suffix 1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeologyAnaly"& _ 
            "sesDeleteRequest", ReplyAction:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/BBoring/BoreholeGeologyAnalysesDeleteRespons"& _ 
            "e"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function BoreholeGeologyAnalysesDelete(ByVal request As JupiterUtilities2.BBoringProd20.BoreholeGeologyAnalysesDeleteRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> JupiterUtilities2.BBoringProd20.BoreholeGeologyAnalysesDeleteResponse
        
    End Interface
    
End Namespace
