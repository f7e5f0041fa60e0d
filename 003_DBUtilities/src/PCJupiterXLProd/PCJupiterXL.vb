' Contract pieces of the PCJupiterXL service that the generated client beside this file calls and that
' its Reference files do not hold; written from the client's calls in svcutil's style.
Namespace PCJupiterXLProd

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://ws.pcjupiterxl/", ConfigurationName:="PCJupiterXLProd.PCJupiterXL")>  _
    Public Interface PCJupiterXL
        
        ''' <summary>
        ''' Task-based form of the drwfirmrefCUD operation, whose blocking form sits much further
        ''' down. Sync and Async methods are paired by name with the Async suffix removed, not by
        ''' where they appear, so both describe one operation and their attribute values have to
        ''' agree. The Task completes with a drwfirmrefCUDResponse1 once the reply has been read.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function drwfirmrefCUDAsync(ByVal request As drwfirmrefCUDRequest) As System.Threading.Tasks.Task(Of drwfirmrefCUDResponse1)
        
        ''' <summary>
        ''' Sends one climstraCUD wrapper holding the climstraRequest items and blocks the calling
        ''' thread until the reply is read. The answer comes back in the totalResponse field of
        ''' climstraCUDResponse1. A SOAP fault from the service is raised as an exception from this
        ''' call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function climstraCUD(ByVal request As climstraCUDRequest) As climstraCUDResponse1
        
        ''' <summary>
        ''' Same climstraCUD operation, but the call returns a Task straight away. The reply, or any
        ''' fault, appears only when that Task is awaited or its Result is read.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function climstraCUDAsync(ByVal request As climstraCUDRequest) As System.Threading.Tasks.Task(Of climstraCUDResponse1)
        
        ''' <summary>
        ''' Blocking call for chrostraCUD. The request array goes out as repeated chrostraRequest
        ''' elements, and the reply's totalResponse is handed back inside chrostraCUDResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function chrostraCUD(ByVal request As chrostraCUDRequest) As chrostraCUDResponse1
        
        ''' <summary>
        ''' Asynchronous twin of chrostraCUD. It shares that method's attributes and message types,
        ''' so it sends the same message and only changes when the caller gets the result.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function chrostraCUDAsync(ByVal request As chrostraCUDRequest) As System.Threading.Tasks.Task(Of chrostraCUDResponse1)
        
        ''' <summary>
        ''' Sends the catchpermRequest items in a catchpermCUD wrapper and waits for the reply.
        ''' Because the Action is empty, the wrapper element name is what tells this call apart from
        ''' the other operations on the wire.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function catchpermCUD(ByVal request As catchpermCUDRequest) As catchpermCUDResponse1
        
        ''' <summary>
        ''' Task form of catchpermCUD. Awaiting it yields catchpermCUDResponse1, and faults surface
        ''' at the await rather than at the call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function catchpermCUDAsync(ByVal request As catchpermCUDRequest) As System.Threading.Tasks.Task(Of catchpermCUDResponse1)
        
        ''' <summary>
        ''' Blocking drwfirmCUD call. The drwfirmRequest array is serialized with XmlSerializer
        ''' rules, not DataContract rules, because the operation carries XmlSerializerFormat.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function drwfirmCUD(ByVal request As drwfirmCUDRequest) As drwfirmCUDResponse1
        
        ''' <summary>
        ''' Non-blocking drwfirmCUD. It returns a Task of drwfirmCUDResponse1, which lets a UI
        ''' thread stay free while the reply is pending.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function drwfirmCUDAsync(ByVal request As drwfirmCUDRequest) As System.Threading.Tasks.Task(Of drwfirmCUDResponse1)
        
        ''' <summary>
        ''' Sends borhremaRequest items and blocks until borhremaCUDResponse1 arrives. SupportFaults
        ''' makes XmlSerializer handle fault details too, so fault contracts stay consistent with
        ''' the message bodies.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function borhremaCUD(ByVal request As borhremaCUDRequest) As borhremaCUDResponse1
        
        ''' <summary>
        ''' Task-returning version of borhremaCUD. Completion carries the same borhremaCUDResponse1
        ''' that the blocking call would return.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function borhremaCUDAsync(ByVal request As borhremaCUDRequest) As System.Threading.Tasks.Task(Of borhremaCUDResponse1)
        
        ''' <summary>
        ''' Blocking casingCUD. The wildcard ReplyAction means the reply is accepted whatever Action
        ''' header the service puts on it.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function casingCUD(ByVal request As casingCUDRequest) As casingCUDResponse1
        
        ''' <summary>
        ''' casingCUD without blocking. The Task's result is a casingCUDResponse1 whose
        ''' totalResponse may be Nothing if the reply omits that element.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function casingCUDAsync(ByVal request As casingCUDRequest) As System.Threading.Tasks.Task(Of casingCUDResponse1)
        
        ''' <summary>
        ''' Sends an abandgroutCUD wrapper of abandgroutRequest elements and waits. Its result type,
        ''' abandgroutCUDResponse1, exposes the reply through totalResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function abandgroutCUD(ByVal request As abandgroutCUDRequest) As abandgroutCUDResponse1
        
        ''' <summary>
        ''' Async pairing for abandgroutCUD, tied to it only by its name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function abandgroutCUDAsync(ByVal request As abandgroutCUDRequest) As System.Threading.Tasks.Task(Of abandgroutCUDResponse1)
        
        ''' <summary>
        ''' Blocking borhdiamCUD call carrying borhdiamRequest items. The call returns after the
        ''' whole reply body has been read into borhdiamCUDResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function borhdiamCUD(ByVal request As borhdiamCUDRequest) As borhdiamCUDResponse1
        
        ''' <summary>
        ''' Task form of borhdiamCUD. It describes the same operation, so it needs no endpoint setup
        ''' of its own.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function borhdiamCUDAsync(ByVal request As borhdiamCUDRequest) As System.Threading.Tasks.Task(Of borhdiamCUDResponse1)
        
        ''' <summary>
        ''' Sends biostraRequest items inside a biostraCUD wrapper and blocks for
        ''' biostraCUDResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function biostraCUD(ByVal request As biostraCUDRequest) As biostraCUDResponse1
        
        ''' <summary>
        ''' Asynchronous biostraCUD. Exceptions, including SOAP faults, are stored in the Task and
        ''' rethrown when it is awaited.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function biostraCUDAsync(ByVal request As biostraCUDRequest) As System.Threading.Tasks.Task(Of biostraCUDResponse1)
        
        ''' <summary>
        ''' Blocking analysesCUD. The analysesRequest array can be empty or Nothing, and either way
        ''' no items are written into the wrapper.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function analysesCUD(ByVal request As analysesCUDRequest) As analysesCUDResponse1
        
        ''' <summary>
        ''' Task-returning analysesCUD. Its result is analysesCUDResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function analysesCUDAsync(ByVal request As analysesCUDRequest) As System.Threading.Tasks.Task(Of analysesCUDResponse1)
        
        ''' <summary>
        ''' Sends boreholeRequest items as a boreholeCUD body and blocks. The reply's totalResponse
        ''' is the only body member read back.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function boreholeCUD(ByVal request As boreholeCUDRequest) As boreholeCUDResponse1
        
        ''' <summary>
        ''' Non-blocking boreholeCUD, matched to the blocking method by its name minus Async.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function boreholeCUDAsync(ByVal request As boreholeCUDRequest) As System.Threading.Tasks.Task(Of boreholeCUDResponse1)
        
        ''' <summary>
        ''' Blocking boredocCUD call. Each boredocRequest item becomes one element under the
        ''' wrapper.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function boredocCUD(ByVal request As boredocCUDRequest) As boredocCUDResponse1
        
        ''' <summary>
        ''' Task form of boredocCUD. It returns boredocCUDResponse1 once the service answers.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function boredocCUDAsync(ByVal request As boredocCUDRequest) As System.Threading.Tasks.Task(Of boredocCUDResponse1)
        
        ''' <summary>
        ''' Sends abandparamRequest items and waits for abandparamCUDResponse1. This is the same
        ''' shape as the other CUD operations: an array goes in and a responseAll comes out.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function abandparamCUD(ByVal request As abandparamCUDRequest) As abandparamCUDResponse1
        
        ''' <summary>
        ''' Async abandparamCUD. The call itself does not block, but the message sent is identical
        ''' to the blocking form.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function abandparamCUDAsync(ByVal request As abandparamCUDRequest) As System.Threading.Tasks.Task(Of abandparamCUDResponse1)
        
        ''' <summary>
        ''' Blocking borecatchcondCUD with borecatchcondRequest items in the body.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function borecatchcondCUD(ByVal request As borecatchcondCUDRequest) As borecatchcondCUDResponse1
        
        ''' <summary>
        ''' Task form of borecatchcondCUD. Await it to get borecatchcondCUDResponse1 or the fault
        ''' raised by the service.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function borecatchcondCUDAsync(ByVal request As borecatchcondCUDRequest) As System.Threading.Tasks.Task(Of borecatchcondCUDResponse1)
        
        ''' <summary>
        ''' Sends a mineralsCUD wrapper of mineralsRequest elements and blocks until
        ''' mineralsCUDResponse1 is built from the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function mineralsCUD(ByVal request As mineralsCUDRequest) As mineralsCUDResponse1
        
        ''' <summary>
        ''' Non-blocking mineralsCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function mineralsCUDAsync(ByVal request As mineralsCUDRequest) As System.Threading.Tasks.Task(Of mineralsCUDResponse1)
        
        ''' <summary>
        ''' Blocking localityplantCUD. The body uses the wrapper name localityplantCUD and
        ''' unqualified localityplantRequest children.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function localityplantCUD(ByVal request As localityplantCUDRequest) As localityplantCUDResponse1
        
        ''' <summary>
        ''' Task-returning localityplantCUD. Its result carries the same totalResponse member as the
        ''' blocking call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function localityplantCUDAsync(ByVal request As localityplantCUDRequest) As System.Threading.Tasks.Task(Of localityplantCUDResponse1)
        
        ''' <summary>
        ''' Sends localityRequest items under a localityCUD wrapper and waits for
        ''' localityCUDResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function localityCUD(ByVal request As localityCUDRequest) As localityCUDResponse1
        
        ''' <summary>
        ''' Async twin of localityCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function localityCUDAsync(ByVal request As localityCUDRequest) As System.Threading.Tasks.Task(Of localityCUDResponse1)
        
        ''' <summary>
        ''' Blocking lithstraCUD. The lithstraRequest array is flattened into sibling elements in
        ''' the body.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function lithstraCUD(ByVal request As lithstraCUDRequest) As lithstraCUDResponse1
        
        ''' <summary>
        ''' Task form of lithstraCUD. It yields lithstraCUDResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function lithstraCUDAsync(ByVal request As lithstraCUDRequest) As System.Threading.Tasks.Task(Of lithstraCUDResponse1)
        
        ''' <summary>
        ''' Sends lithsampRequest items and blocks for lithsampCUDResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function lithsampCUD(ByVal request As lithsampCUDRequest) As lithsampCUDResponse1
        
        ''' <summary>
        ''' Non-blocking lithsampCUD, paired with it by name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function lithsampCUDAsync(ByVal request As lithsampCUDRequest) As System.Threading.Tasks.Task(Of lithsampCUDResponse1)
        
        ''' <summary>
        ''' Blocking intakeCUD. The intakeRequest items go out in array order, since XmlSerializer
        ''' writes them one after another.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function intakeCUD(ByVal request As intakeCUDRequest) As intakeCUDResponse1
        
        ''' <summary>
        ''' Task form of intakeCUD. The reply's totalResponse is reachable through the awaited
        ''' intakeCUDResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function intakeCUDAsync(ByVal request As intakeCUDRequest) As System.Threading.Tasks.Task(Of intakeCUDResponse1)
        
        ''' <summary>
        ''' Sends grwsoilsampleRequest items inside grwsoilsampleCUD and blocks.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function grwsoilsampleCUD(ByVal request As grwsoilsampleCUDRequest) As grwsoilsampleCUDResponse1
        
        ''' <summary>
        ''' Async grwsoilsampleCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function grwsoilsampleCUDAsync(ByVal request As grwsoilsampleCUDRequest) As System.Threading.Tasks.Task(Of grwsoilsampleCUDResponse1)
        
        ''' <summary>
        ''' Blocking outtakeCUD. It returns outtakeCUDResponse1 with totalResponse filled from the
        ''' reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function outtakeCUD(ByVal request As outtakeCUDRequest) As outtakeCUDResponse1
        
        ''' <summary>
        ''' Task-returning outtakeCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function outtakeCUDAsync(ByVal request As outtakeCUDRequest) As System.Threading.Tasks.Task(Of outtakeCUDResponse1)
        
        ''' <summary>
        ''' Sends minorcompsRequest items and waits. If the service faults, this call throws instead
        ''' of returning a minorcompsCUDResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function minorcompsCUD(ByVal request As minorcompsCUDRequest) As minorcompsCUDResponse1
        
        ''' <summary>
        ''' Non-blocking minorcompsCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function minorcompsCUDAsync(ByVal request As minorcompsCUDRequest) As System.Threading.Tasks.Task(Of minorcompsCUDResponse1)
        
        ''' <summary>
        ''' Blocking gravpackCUD with gravpackRequest elements in the body.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function gravpackCUD(ByVal request As gravpackCUDRequest) As gravpackCUDResponse1
        
        ''' <summary>
        ''' Task form of gravpackCUD. It completes with gravpackCUDResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function gravpackCUDAsync(ByVal request As gravpackCUDRequest) As System.Threading.Tasks.Task(Of gravpackCUDResponse1)
        
        ''' <summary>
        ''' Sends a geotechnicsCUD wrapper of geotechnicsRequest items and blocks until the reply is
        ''' read.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function geotechnicsCUD(ByVal request As geotechnicsCUDRequest) As geotechnicsCUDResponse1
        
        ''' <summary>
        ''' Async geotechnicsCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function geotechnicsCUDAsync(ByVal request As geotechnicsCUDRequest) As System.Threading.Tasks.Task(Of geotechnicsCUDResponse1)
        
        ''' <summary>
        ''' Blocking fossilsCUD. Its reply type is fossilsCUDResponse1, read through totalResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function fossilsCUD(ByVal request As fossilsCUDRequest) As fossilsCUDResponse1
        
        ''' <summary>
        ''' Task-returning fossilsCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function fossilsCUDAsync(ByVal request As fossilsCUDRequest) As System.Threading.Tasks.Task(Of fossilsCUDResponse1)
        
        ''' <summary>
        ''' Sends fieldwatcondRequest items and blocks for fieldwatcondCUDResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function fieldwatcondCUD(ByVal request As fieldwatcondCUDRequest) As fieldwatcondCUDResponse1
        
        ''' <summary>
        ''' Non-blocking fieldwatcondCUD, tied to the blocking method by its name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function fieldwatcondCUDAsync(ByVal request As fieldwatcondCUDRequest) As System.Threading.Tasks.Task(Of fieldwatcondCUDResponse1)
        
        ''' <summary>
        ''' Blocking grwchemsampleCUD with grwchemsampleRequest items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function grwchemsampleCUD(ByVal request As grwchemsampleCUDRequest) As grwchemsampleCUDResponse1
        
        ''' <summary>
        ''' Task form of grwchemsampleCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function grwchemsampleCUDAsync(ByVal request As grwchemsampleCUDRequest) As System.Threading.Tasks.Task(Of grwchemsampleCUDResponse1)
        
        ''' <summary>
        ''' Sends grwairsampleRequest items under grwairsampleCUD and waits for the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function grwairsampleCUD(ByVal request As grwairsampleCUDRequest) As grwairsampleCUDResponse1
        
        ''' <summary>
        ''' Async grwairsampleCUD. It yields grwairsampleCUDResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function grwairsampleCUDAsync(ByVal request As grwairsampleCUDRequest) As System.Threading.Tasks.Task(Of grwairsampleCUDResponse1)
        
        ''' <summary>
        ''' Blocking groutCUD carrying groutRequest elements.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function groutCUD(ByVal request As groutCUDRequest) As groutCUDResponse1
        
        ''' <summary>
        ''' Task-returning groutCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function groutCUDAsync(ByVal request As groutCUDRequest) As System.Threading.Tasks.Task(Of groutCUDResponse1)
        
        ''' <summary>
        ''' A lookup rather than an array write: the request holds one boreholeno string. The reply
        ''' is read into getWatlevMpResponse1, whose member is named getWatlevMpResponse rather than
        ''' totalResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getWatlevMp(ByVal request As getWatlevMpRequest) As getWatlevMpResponse1
        
        ''' <summary>
        ''' Task form of getWatlevMp. Its awaited result exposes the getWatlevMpResponse member.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getWatlevMpAsync(ByVal request As getWatlevMpRequest) As System.Threading.Tasks.Task(Of getWatlevMpResponse1)
        
        ''' <summary>
        ''' Blocking lookup keyed by a single Integer plantID. Its result member is
        ''' getWRRCatchmentResponse, not totalResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getWRRCatchment(ByVal request As getWRRCatchmentRequest) As getWRRCatchmentResponse1
        
        ''' <summary>
        ''' Async getWRRCatchment.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getWRRCatchmentAsync(ByVal request As getWRRCatchmentRequest) As System.Threading.Tasks.Task(Of getWRRCatchmentResponse1)
        
        ''' <summary>
        ''' Sends boreholeinjunctionRequest items and blocks. The element name is lower-case
        ''' throughout on the wire, whatever case the item type's name uses.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function boreholeinjunctionCUD(ByVal request As boreholeinjunctionCUDRequest) As boreholeinjunctionCUDResponse1
        
        ''' <summary>
        ''' Task form of boreholeinjunctionCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function boreholeinjunctionCUDAsync(ByVal request As boreholeinjunctionCUDRequest) As System.Threading.Tasks.Task(Of boreholeinjunctionCUDResponse1)
        
        ''' <summary>
        ''' Blocking drwplantcompanytypeCUD with drwplantcompanytypeRequest items in the body.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function drwplantcompanytypeCUD(ByVal request As drwplantcompanytypeCUDRequest) As drwplantcompanytypeCUDResponse1
        
        ''' <summary>
        ''' Non-blocking drwplantcompanytypeCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function drwplantcompanytypeCUDAsync(ByVal request As drwplantcompanytypeCUDRequest) As System.Threading.Tasks.Task(Of drwplantcompanytypeCUDResponse1)
        
        ''' <summary>
        ''' Sends drwplantintakeRequest items and blocks for drwplantintakeCUDResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function drwplantintakeCUD(ByVal request As drwplantintakeCUDRequest) As drwplantintakeCUDResponse1
        
        ''' <summary>
        ''' Async drwplantintakeCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function drwplantintakeCUDAsync(ByVal request As drwplantintakeCUDRequest) As System.Threading.Tasks.Task(Of drwplantintakeCUDResponse1)
        
        ''' <summary>
        ''' Blocking frequencymodificationCUD. The frequencymodificationRequest items are written as
        ''' repeated child elements.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function frequencymodificationCUD(ByVal request As frequencymodificationCUDRequest) As frequencymodificationCUDResponse1
        
        ''' <summary>
        ''' Task-returning frequencymodificationCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function frequencymodificationCUDAsync(ByVal request As frequencymodificationCUDRequest) As System.Threading.Tasks.Task(Of frequencymodificationCUDResponse1)
        
        ''' <summary>
        ''' Sends grwairanalysisRequest items under grwairanalysisCUD and waits.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function grwairanalysisCUD(ByVal request As grwairanalysisCUDRequest) As grwairanalysisCUDResponse1
        
        ''' <summary>
        ''' Async grwairanalysisCUD. It completes with grwairanalysisCUDResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function grwairanalysisCUDAsync(ByVal request As grwairanalysisCUDRequest) As System.Threading.Tasks.Task(Of grwairanalysisCUDResponse1)
        
        ''' <summary>
        ''' Blocking grwairsampledocCUD carrying grwairsampledocRequest items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function grwairsampledocCUD(ByVal request As grwairsampledocCUDRequest) As grwairsampledocCUDResponse1
        
        ''' <summary>
        ''' Task form of grwairsampledocCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function grwairsampledocCUDAsync(ByVal request As grwairsampledocCUDRequest) As System.Threading.Tasks.Task(Of grwairsampledocCUDResponse1)
        
        ''' <summary>
        ''' Sends grwairsampleremarkRequest items and blocks for the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function grwairsampleremarkCUD(ByVal request As grwairsampleremarkCUDRequest) As grwairsampleremarkCUDResponse1
        
        ''' <summary>
        ''' Non-blocking grwairsampleremarkCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function grwairsampleremarkCUDAsync(ByVal request As grwairsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of grwairsampleremarkCUDResponse1)
        
        ''' <summary>
        ''' Blocking grwchemanalysisCUD with grwchemanalysisRequest elements.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function grwchemanalysisCUD(ByVal request As grwchemanalysisCUDRequest) As grwchemanalysisCUDResponse1
        
        ''' <summary>
        ''' Task-returning grwchemanalysisCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function grwchemanalysisCUDAsync(ByVal request As grwchemanalysisCUDRequest) As System.Threading.Tasks.Task(Of grwchemanalysisCUDResponse1)
        
        ''' <summary>
        ''' Sends grwchemsampledocRequest items inside grwchemsampledocCUD and waits.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function grwchemsampledocCUD(ByVal request As grwchemsampledocCUDRequest) As grwchemsampledocCUDResponse1
        
        ''' <summary>
        ''' Async grwchemsampledocCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function grwchemsampledocCUDAsync(ByVal request As grwchemsampledocCUDRequest) As System.Threading.Tasks.Task(Of grwchemsampledocCUDResponse1)
        
        ''' <summary>
        ''' Blocking grwsampleremarkCUD. Note that its wrapper and item names say grwsample, not
        ''' grwchemsample or grwsoilsample.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function grwsampleremarkCUD(ByVal request As grwsampleremarkCUDRequest) As grwsampleremarkCUDResponse1
        
        ''' <summary>
        ''' Task form of grwsampleremarkCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function grwsampleremarkCUDAsync(ByVal request As grwsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of grwsampleremarkCUDResponse1)
        
        ''' <summary>
        ''' Sends grwsoilanalysisRequest items and blocks for grwsoilanalysisCUDResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function grwsoilanalysisCUD(ByVal request As grwsoilanalysisCUDRequest) As grwsoilanalysisCUDResponse1
        
        ''' <summary>
        ''' Non-blocking grwsoilanalysisCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function grwsoilanalysisCUDAsync(ByVal request As grwsoilanalysisCUDRequest) As System.Threading.Tasks.Task(Of grwsoilanalysisCUDResponse1)
        
        ''' <summary>
        ''' Blocking grwsoilsampledocCUD carrying grwsoilsampledocRequest items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function grwsoilsampledocCUD(ByVal request As grwsoilsampledocCUDRequest) As grwsoilsampledocCUDResponse1
        
        ''' <summary>
        ''' Task-returning grwsoilsampledocCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function grwsoilsampledocCUDAsync(ByVal request As grwsoilsampledocCUDRequest) As System.Threading.Tasks.Task(Of grwsoilsampledocCUDResponse1)
        
        ''' <summary>
        ''' Sends grwsoilsampleremarkRequest items and waits for the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function grwsoilsampleremarkCUD(ByVal request As grwsoilsampleremarkCUDRequest) As grwsoilsampleremarkCUDResponse1
        
        ''' <summary>
        ''' Async grwsoilsampleremarkCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function grwsoilsampleremarkCUDAsync(ByVal request As grwsoilsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of grwsoilsampleremarkCUDResponse1)
        
        ''' <summary>
        ''' Blocking injunctionmeasureCUD with injunctionmeasureRequest elements.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function injunctionmeasureCUD(ByVal request As injunctionmeasureCUDRequest) As injunctionmeasureCUDResponse1
        
        ''' <summary>
        ''' Task form of injunctionmeasureCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function injunctionmeasureCUDAsync(ByVal request As injunctionmeasureCUDRequest) As System.Threading.Tasks.Task(Of injunctionmeasureCUDResponse1)
        
        ''' <summary>
        ''' Sends intakecatchmentRequest items under intakecatchmentCUD and blocks.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function intakecatchmentCUD(ByVal request As intakecatchmentCUDRequest) As intakecatchmentCUDResponse1
        
        ''' <summary>
        ''' Non-blocking intakecatchmentCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function intakecatchmentCUDAsync(ByVal request As intakecatchmentCUDRequest) As System.Threading.Tasks.Task(Of intakecatchmentCUDResponse1)
        
        ''' <summary>
        ''' Blocking localityborholeCUD. The operation name is spelled localityborhole, and the
        ''' wrapper and element names follow that exact spelling, so correcting it here would break
        ''' the match with the service.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function localityborholeCUD(ByVal request As localityborholeCUDRequest) As localityborholeCUDResponse1
        
        ''' <summary>
        ''' Task-returning localityborholeCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function localityborholeCUDAsync(ByVal request As localityborholeCUDRequest) As System.Threading.Tasks.Task(Of localityborholeCUDResponse1)
        
        ''' <summary>
        ''' Sends localitygeotechdocRequest items and waits for localitygeotechdocCUDResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function localitygeotechdocCUD(ByVal request As localitygeotechdocCUDRequest) As localitygeotechdocCUDResponse1
        
        ''' <summary>
        ''' Async localitygeotechdocCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function localitygeotechdocCUDAsync(ByVal request As localitygeotechdocCUDRequest) As System.Threading.Tasks.Task(Of localitygeotechdocCUDResponse1)
        
        ''' <summary>
        ''' Blocking localitysamplesiteCUD with localitysamplesiteRequest items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function localitysamplesiteCUD(ByVal request As localitysamplesiteCUDRequest) As localitysamplesiteCUDResponse1
        
        ''' <summary>
        ''' Task form of localitysamplesiteCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function localitysamplesiteCUDAsync(ByVal request As localitysamplesiteCUDRequest) As System.Threading.Tasks.Task(Of localitysamplesiteCUDResponse1)
        
        ''' <summary>
        ''' Sends measuringstationRequest items and blocks.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function measuringstationCUD(ByVal request As measuringstationCUDRequest) As measuringstationCUDResponse1
        
        ''' <summary>
        ''' Non-blocking measuringstationCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function measuringstationCUDAsync(ByVal request As measuringstationCUDRequest) As System.Threading.Tasks.Task(Of measuringstationCUDResponse1)
        
        ''' <summary>
        ''' Blocking plantinjunctionCUD. The item element name is all lower case even though the
        ''' item type is written plantInjunctionRequest.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function plantinjunctionCUD(ByVal request As plantinjunctionCUDRequest) As plantinjunctionCUDResponse1
        
        ''' <summary>
        ''' Task-returning plantinjunctionCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function plantinjunctionCUDAsync(ByVal request As plantinjunctionCUDRequest) As System.Threading.Tasks.Task(Of plantinjunctionCUDResponse1)
        
        ''' <summary>
        ''' Sends pltairanalysisRequest items under pltairanalysisCUD and waits.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function pltairanalysisCUD(ByVal request As pltairanalysisCUDRequest) As pltairanalysisCUDResponse1
        
        ''' <summary>
        ''' Async pltairanalysisCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function pltairanalysisCUDAsync(ByVal request As pltairanalysisCUDRequest) As System.Threading.Tasks.Task(Of pltairanalysisCUDResponse1)
        
        ''' <summary>
        ''' Blocking pltairsampledocCUD with pltairsampledocRequest items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function pltairsampledocCUD(ByVal request As pltairsampledocCUDRequest) As pltairsampledocCUDResponse1
        
        ''' <summary>
        ''' Task form of pltairsampledocCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function pltairsampledocCUDAsync(ByVal request As pltairsampledocCUDRequest) As System.Threading.Tasks.Task(Of pltairsampledocCUDResponse1)
        
        ''' <summary>
        ''' Sends pltairsampleremarkRequest items and blocks for the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function pltairsampleremarkCUD(ByVal request As pltairsampleremarkCUDRequest) As pltairsampleremarkCUDResponse1
        
        ''' <summary>
        ''' Non-blocking pltairsampleremarkCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function pltairsampleremarkCUDAsync(ByVal request As pltairsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of pltairsampleremarkCUDResponse1)
        
        ''' <summary>
        ''' Blocking pltchemanalysisCUD carrying pltchemanalysisRequest elements.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function pltchemanalysisCUD(ByVal request As pltchemanalysisCUDRequest) As pltchemanalysisCUDResponse1
        
        ''' <summary>
        ''' Task-returning pltchemanalysisCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function pltchemanalysisCUDAsync(ByVal request As pltchemanalysisCUDRequest) As System.Threading.Tasks.Task(Of pltchemanalysisCUDResponse1)
        
        ''' <summary>
        ''' Sends pltchemsampledocRequest items and waits.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function pltchemsampledocCUD(ByVal request As pltchemsampledocCUDRequest) As pltchemsampledocCUDResponse1
        
        ''' <summary>
        ''' Async pltchemsampledocCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function pltchemsampledocCUDAsync(ByVal request As pltchemsampledocCUDRequest) As System.Threading.Tasks.Task(Of pltchemsampledocCUDResponse1)
        
        ''' <summary>
        ''' Blocking pltchemsampleremarkCUD with pltchemsampleremarkRequest items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function pltchemsampleremarkCUD(ByVal request As pltchemsampleremarkCUDRequest) As pltchemsampleremarkCUDResponse1
        
        ''' <summary>
        ''' Task form of pltchemsampleremarkCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function pltchemsampleremarkCUDAsync(ByVal request As pltchemsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of pltchemsampleremarkCUDResponse1)
        
        ''' <summary>
        ''' Sends poiairanalysisRequest items under poiairanalysisCUD and blocks.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function poiairanalysisCUD(ByVal request As poiairanalysisCUDRequest) As poiairanalysisCUDResponse1
        
        ''' <summary>
        ''' Non-blocking poiairanalysisCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function poiairanalysisCUDAsync(ByVal request As poiairanalysisCUDRequest) As System.Threading.Tasks.Task(Of poiairanalysisCUDResponse1)
        
        ''' <summary>
        ''' Blocking poiairsampledocCUD carrying poiairsampledocRequest items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function poiairsampledocCUD(ByVal request As poiairsampledocCUDRequest) As poiairsampledocCUDResponse1
        
        ''' <summary>
        ''' Task-returning poiairsampledocCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function poiairsampledocCUDAsync(ByVal request As poiairsampledocCUDRequest) As System.Threading.Tasks.Task(Of poiairsampledocCUDResponse1)
        
        ''' <summary>
        ''' Sends poiairsampleremarkRequest items and waits for poiairsampleremarkCUDResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function poiairsampleremarkCUD(ByVal request As poiairsampleremarkCUDRequest) As poiairsampleremarkCUDResponse1
        
        ''' <summary>
        ''' Async poiairsampleremarkCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function poiairsampleremarkCUDAsync(ByVal request As poiairsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of poiairsampleremarkCUDResponse1)
        
        ''' <summary>
        ''' Blocking poisoilanalysisCUD with poisoilanalysisRequest elements.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function poisoilanalysisCUD(ByVal request As poisoilanalysisCUDRequest) As poisoilanalysisCUDResponse1
        
        ''' <summary>
        ''' Task form of poisoilanalysisCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function poisoilanalysisCUDAsync(ByVal request As poisoilanalysisCUDRequest) As System.Threading.Tasks.Task(Of poisoilanalysisCUDResponse1)
        
        ''' <summary>
        ''' Sends poisoilsampledocRequest items and blocks.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function poisoilsampledocCUD(ByVal request As poisoilsampledocCUDRequest) As poisoilsampledocCUDResponse1
        
        ''' <summary>
        ''' Non-blocking poisoilsampledocCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function poisoilsampledocCUDAsync(ByVal request As poisoilsampledocCUDRequest) As System.Threading.Tasks.Task(Of poisoilsampledocCUDResponse1)
        
        ''' <summary>
        ''' Blocking poisoilsampleremarkCUD carrying poisoilsampleremarkRequest items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function poisoilsampleremarkCUD(ByVal request As poisoilsampleremarkCUDRequest) As poisoilsampleremarkCUDResponse1
        
        ''' <summary>
        ''' Task-returning poisoilsampleremarkCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function poisoilsampleremarkCUDAsync(ByVal request As poisoilsampleremarkCUDRequest) As System.Threading.Tasks.Task(Of poisoilsampleremarkCUDResponse1)
        
        ''' <summary>
        ''' Sends poiwateranalysisRequest items under poiwateranalysisCUD and waits.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function poiwateranalysisCUD(ByVal request As poiwateranalysisCUDRequest) As poiwateranalysisCUDResponse1
        
        ''' <summary>
        ''' Async poiwateranalysisCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function poiwateranalysisCUDAsync(ByVal request As poiwateranalysisCUDRequest) As System.Threading.Tasks.Task(Of poiwateranalysisCUDResponse1)
        
        ''' <summary>
        ''' Blocking poiwatersampleCUD with poiwatersampleRequest items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function poiwatersampleCUD(ByVal request As poiwatersampleCUDRequest) As poiwatersampleCUDResponse1
        
        ''' <summary>
        ''' Task form of poiwatersampleCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function poiwatersampleCUDAsync(ByVal request As poiwatersampleCUDRequest) As System.Threading.Tasks.Task(Of poiwatersampleCUDResponse1)
        
        ''' <summary>
        ''' Sends poiwatersampledocRequest items and blocks for the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function poiwatersampledocCUD(ByVal request As poiwatersampledocCUDRequest) As poiwatersampledocCUDResponse1
        
        ''' <summary>
        ''' Non-blocking poiwatersampledocCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function poiwatersampledocCUDAsync(ByVal request As poiwatersampledocCUDRequest) As System.Threading.Tasks.Task(Of poiwatersampledocCUDResponse1)
        
        ''' <summary>
        ''' Blocking poiwatersampleremarkCUD carrying poiwatersampleremarkRequest elements.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function poiwatersampleremarkCUD(ByVal request As poiwatersampleremarkCUDRequest) As poiwatersampleremarkCUDResponse1
        
        ''' <summary>
        ''' Task-returning poiwatersampleremarkCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function poiwatersampleremarkCUDAsync(ByVal request As poiwatersampleremarkCUDRequest) As System.Threading.Tasks.Task(Of poiwatersampleremarkCUDResponse1)
        
        ''' <summary>
        ''' Sends substancefrequencyRequest items and waits for substancefrequencyCUDResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function substancefrequencyCUD(ByVal request As substancefrequencyCUDRequest) As substancefrequencyCUDResponse1
        
        ''' <summary>
        ''' Async substancefrequencyCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function substancefrequencyCUDAsync(ByVal request As substancefrequencyCUDRequest) As System.Threading.Tasks.Task(Of substancefrequencyCUDResponse1)
        
        ''' <summary>
        ''' Blocking treatmentplantCUD with treatmentplantRequest items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function treatmentplantCUD(ByVal request As treatmentplantCUDRequest) As treatmentplantCUDResponse1
        
        ''' <summary>
        ''' Task form of treatmentplantCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function treatmentplantCUDAsync(ByVal request As treatmentplantCUDRequest) As System.Threading.Tasks.Task(Of treatmentplantCUDResponse1)
        
        ''' <summary>
        ''' Lookup keyed by one Integer plantID. The reply is exposed as getSingleDRWPlantResponse
        ''' on the result object.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getSingleDRWPlant(ByVal request As getSingleDRWPlantRequest) As getSingleDRWPlantResponse1
        
        ''' <summary>
        ''' Async getSingleDRWPlant.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getSingleDRWPlantAsync(ByVal request As getSingleDRWPlantRequest) As System.Threading.Tasks.Task(Of getSingleDRWPlantResponse1)
        
        ''' <summary>
        ''' Takes a request with no body members, so the message is an empty getMunicipality2007
        ''' wrapper. The reply comes back in getMunicipality2007Response.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getMunicipality2007(ByVal request As getMunicipality2007Request) As getMunicipality2007Response1
        
        ''' <summary>
        ''' Task form of getMunicipality2007. It still sends the empty wrapper.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getMunicipality2007Async(ByVal request As getMunicipality2007Request) As System.Threading.Tasks.Task(Of getMunicipality2007Response1)
        
        ''' <summary>
        ''' Lookup by Integer plantID. The reply member is getDRWPlantCompanyTypeResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDRWPlantCompanyType(ByVal request As getDRWPlantCompanyTypeRequest) As getDRWPlantCompanyTypeResponse1
        
        ''' <summary>
        ''' Non-blocking getDRWPlantCompanyType.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDRWPlantCompanyTypeAsync(ByVal request As getDRWPlantCompanyTypeRequest) As System.Threading.Tasks.Task(Of getDRWPlantCompanyTypeResponse1)
        
        ''' <summary>
        ''' Lookup by Integer plantID. The result is read from getDRWPlantIntakePlantResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDRWPlantIntakePlant(ByVal request As getDRWPlantIntakePlantRequest) As getDRWPlantIntakePlantResponse1
        
        ''' <summary>
        ''' Async getDRWPlantIntakePlant.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDRWPlantIntakePlantAsync(ByVal request As getDRWPlantIntakePlantRequest) As System.Threading.Tasks.Task(Of getDRWPlantIntakePlantResponse1)
        
        ''' <summary>
        ''' The only operation here whose request carries two values: municipalityNo is written
        ''' first and contactTypeId second, as their Order settings require. The reply member is
        ''' getDRWFirmInMunicipalityByContactTypePwResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDRWFirmInMunicipalityByContactTypePw(ByVal request As getDRWFirmInMunicipalityByContactTypePwRequest) As getDRWFirmInMunicipalityByContactTypePwResponse1
        
        ''' <summary>
        ''' Task form of getDRWFirmInMunicipalityByContactTypePw. It sends the same two ordered
        ''' integers.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDRWFirmInMunicipalityByContactTypePwAsync(ByVal request As getDRWFirmInMunicipalityByContactTypePwRequest) As System.Threading.Tasks.Task(Of getDRWFirmInMunicipalityByContactTypePwResponse1)
        
        ''' <summary>
        ''' Lookup keyed by one boreholeno string. The reply is read from
        ''' getDRWPlantIntakeBorResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDRWPlantIntakeBor(ByVal request As getDRWPlantIntakeBorRequest) As getDRWPlantIntakeBorResponse1
        
        ''' <summary>
        ''' Non-blocking getDRWPlantIntakeBor.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDRWPlantIntakeBorAsync(ByVal request As getDRWPlantIntakeBorRequest) As System.Threading.Tasks.Task(Of getDRWPlantIntakeBorResponse1)
        
        ''' <summary>
        ''' Lookup by boreholeno. The result member is named getBoreholeResponse, not
        ''' getSingleBoreholeResponse, which breaks the naming pattern of the other lookups.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getSingleBorehole(ByVal request As getSingleBoreholeRequest) As getSingleBoreholeResponse1
        
        ''' <summary>
        ''' Async getSingleBorehole. The awaited result still exposes getBoreholeResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getSingleBoreholeAsync(ByVal request As getSingleBoreholeRequest) As System.Threading.Tasks.Task(Of getSingleBoreholeResponse1)
        
        ''' <summary>
        ''' Lookup keyed by an Integer named intakePlantID rather than plantID. The reply member is
        ''' getIntakeCatchmentResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getIntakeCatchment(ByVal request As getIntakeCatchmentRequest) As getIntakeCatchmentResponse1
        
        ''' <summary>
        ''' Task form of getIntakeCatchment.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getIntakeCatchmentAsync(ByVal request As getIntakeCatchmentRequest) As System.Threading.Tasks.Task(Of getIntakeCatchmentResponse1)
        
        ''' <summary>
        ''' Blocking watlevelCUD carrying watlevelRequest items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function watlevelCUD(ByVal request As watlevelCUDRequest) As watlevelCUDResponse1
        
        ''' <summary>
        ''' Non-blocking watlevelCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function watlevelCUDAsync(ByVal request As watlevelCUDRequest) As System.Threading.Tasks.Task(Of watlevelCUDResponse1)
        
        ''' <summary>
        ''' Sends watlevmpRequest items under watlevmpCUD and waits for the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function watlevmpCUD(ByVal request As watlevmpCUDRequest) As watlevmpCUDResponse1
        
        ''' <summary>
        ''' Async watlevmpCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function watlevmpCUDAsync(ByVal request As watlevmpCUDRequest) As System.Threading.Tasks.Task(Of watlevmpCUDResponse1)
        
        ''' <summary>
        ''' Blocking watlevroundCUD with watlevroundRequest elements.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function watlevroundCUD(ByVal request As watlevroundCUDRequest) As watlevroundCUDResponse1
        
        ''' <summary>
        ''' Task-returning watlevroundCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function watlevroundCUDAsync(ByVal request As watlevroundCUDRequest) As System.Threading.Tasks.Task(Of watlevroundCUDResponse1)
        
        ''' <summary>
        ''' Sends wrrcatchmentRequest items and blocks for wrrcatchmentCUDResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function wrrcatchmentCUD(ByVal request As wrrcatchmentCUDRequest) As wrrcatchmentCUDResponse1
        
        ''' <summary>
        ''' Async wrrcatchmentCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function wrrcatchmentCUDAsync(ByVal request As wrrcatchmentCUDRequest) As System.Threading.Tasks.Task(Of wrrcatchmentCUDResponse1)
        
        ''' <summary>
        ''' Blocking wrrexportCUD with wrrexportRequest items. Its Task form is declared near the
        ''' end of the interface rather than next to it, which is harmless because pairing goes by
        ''' name.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function wrrexportCUD(ByVal request As wrrexportCUDRequest) As wrrexportCUDResponse1
        
        ''' <summary>
        ''' The name is bracketed because select is a Visual Basic keyword; the operation and
        ''' wrapper are still called select on the wire. The request sends one sql string, and the
        ''' reply is a selectResult in a member called return, not a responseAll.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function [select](ByVal request As selectRequest) As selectResponse1
        
        ''' <summary>
        ''' Task form of select. Because of the Async suffix rule it pairs with the bracketed method
        ''' above, and its result exposes the return member.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function selectAsync(ByVal request As selectRequest) As System.Threading.Tasks.Task(Of selectResponse1)
        
        ''' <summary>
        ''' Blocking samplesiteCUD carrying samplesiteRequest items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function samplesiteCUD(ByVal request As samplesiteCUDRequest) As samplesiteCUDResponse1
        
        ''' <summary>
        ''' Task-returning samplesiteCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function samplesiteCUDAsync(ByVal request As samplesiteCUDRequest) As System.Threading.Tasks.Task(Of samplesiteCUDResponse1)
        
        ''' <summary>
        ''' Sends renaborhRequest items under renaborhCUD and waits.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function renaborhCUD(ByVal request As renaborhCUDRequest) As renaborhCUDResponse1
        
        ''' <summary>
        ''' Async renaborhCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function renaborhCUDAsync(ByVal request As renaborhCUDRequest) As System.Threading.Tasks.Task(Of renaborhCUDResponse1)
        
        ''' <summary>
        ''' Blocking poisoilsampleCUD with poisoilsampleRequest items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function poisoilsampleCUD(ByVal request As poisoilsampleCUDRequest) As poisoilsampleCUDResponse1
        
        ''' <summary>
        ''' Task form of poisoilsampleCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function poisoilsampleCUDAsync(ByVal request As poisoilsampleCUDRequest) As System.Threading.Tasks.Task(Of poisoilsampleCUDResponse1)
        
        ''' <summary>
        ''' Sends recoveryRequest items and blocks for recoveryCUDResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function recoveryCUD(ByVal request As recoveryCUDRequest) As recoveryCUDResponse1
        
        ''' <summary>
        ''' Non-blocking recoveryCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function recoveryCUDAsync(ByVal request As recoveryCUDRequest) As System.Threading.Tasks.Task(Of recoveryCUDResponse1)
        
        ''' <summary>
        ''' Blocking pumpingCUD carrying pumpingRequest elements.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function pumpingCUD(ByVal request As pumpingCUDRequest) As pumpingCUDResponse1
        
        ''' <summary>
        ''' Task-returning pumpingCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function pumpingCUDAsync(ByVal request As pumpingCUDRequest) As System.Threading.Tasks.Task(Of pumpingCUDResponse1)
        
        ''' <summary>
        ''' Sends pltairsampleRequest items and waits.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function pltairsampleCUD(ByVal request As pltairsampleCUDRequest) As pltairsampleCUDResponse1
        
        ''' <summary>
        ''' Async pltairsampleCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function pltairsampleCUDAsync(ByVal request As pltairsampleCUDRequest) As System.Threading.Tasks.Task(Of pltairsampleCUDResponse1)
        
        ''' <summary>
        ''' Blocking plantdocCUD with plantdocRequest items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function plantdocCUD(ByVal request As plantdocCUDRequest) As plantdocCUDResponse1
        
        ''' <summary>
        ''' Task form of plantdocCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function plantdocCUDAsync(ByVal request As plantdocCUDRequest) As System.Threading.Tasks.Task(Of plantdocCUDResponse1)
        
        ''' <summary>
        ''' Sends screenRequest items under screenCUD and blocks.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function screenCUD(ByVal request As screenCUDRequest) As screenCUDResponse1
        
        ''' <summary>
        ''' Non-blocking screenCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function screenCUDAsync(ByVal request As screenCUDRequest) As System.Threading.Tasks.Task(Of screenCUDResponse1)
        
        ''' <summary>
        ''' Blocking poiairsampleCUD carrying poiairsampleRequest items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function poiairsampleCUD(ByVal request As poiairsampleCUDRequest) As poiairsampleCUDResponse1
        
        ''' <summary>
        ''' Task-returning poiairsampleCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function poiairsampleCUDAsync(ByVal request As poiairsampleCUDRequest) As System.Threading.Tasks.Task(Of poiairsampleCUDResponse1)
        
        ''' <summary>
        ''' Sends pltchemsampleRequest items and waits for pltchemsampleCUDResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function pltchemsampleCUD(ByVal request As pltchemsampleCUDRequest) As pltchemsampleCUDResponse1
        
        ''' <summary>
        ''' Async pltchemsampleCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function pltchemsampleCUDAsync(ByVal request As pltchemsampleCUDRequest) As System.Threading.Tasks.Task(Of pltchemsampleCUDResponse1)
        
        ''' <summary>
        ''' Blocking projectphaseCUD with projectphaseRequest elements.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function projectphaseCUD(ByVal request As projectphaseCUDRequest) As projectphaseCUDResponse1
        
        ''' <summary>
        ''' Task form of projectphaseCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function projectphaseCUDAsync(ByVal request As projectphaseCUDRequest) As System.Threading.Tasks.Task(Of projectphaseCUDResponse1)
        
        ''' <summary>
        ''' Sends drwplantRequest items and blocks.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function drwplantCUD(ByVal request As drwplantCUDRequest) As drwplantCUDResponse1
        
        ''' <summary>
        ''' Non-blocking drwplantCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function drwplantCUDAsync(ByVal request As drwplantCUDRequest) As System.Threading.Tasks.Task(Of drwplantCUDResponse1)
        
        ''' <summary>
        ''' Blocking drilmethCUD carrying drilmethRequest items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function drilmethCUD(ByVal request As drilmethCUDRequest) As drilmethCUDResponse1
        
        ''' <summary>
        ''' Task-returning drilmethCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function drilmethCUDAsync(ByVal request As drilmethCUDRequest) As System.Threading.Tasks.Task(Of drilmethCUDResponse1)
        
        ''' <summary>
        ''' Sends dispensationRequest items under dispensationCUD and waits.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function dispensationCUD(ByVal request As dispensationCUDRequest) As dispensationCUDResponse1
        
        ''' <summary>
        ''' Async dispensationCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function dispensationCUDAsync(ByVal request As dispensationCUDRequest) As System.Threading.Tasks.Task(Of dispensationCUDResponse1)
        
        ''' <summary>
        ''' Blocking deposenvCUD with deposenvRequest items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deposenvCUD(ByVal request As deposenvCUDRequest) As deposenvCUDResponse1
        
        ''' <summary>
        ''' Task form of deposenvCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function deposenvCUDAsync(ByVal request As deposenvCUDRequest) As System.Threading.Tasks.Task(Of deposenvCUDResponse1)
        
        ''' <summary>
        ''' Sends dischargRequest items and blocks. The name is spelled discharg, and the wrapper
        ''' and element names must keep that spelling to match the service.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function dischargCUD(ByVal request As dischargCUDRequest) As dischargCUDResponse1
        
        ''' <summary>
        ''' Non-blocking dischargCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function dischargCUDAsync(ByVal request As dischargCUDRequest) As System.Threading.Tasks.Task(Of dischargCUDResponse1)
        
        ''' <summary>
        ''' Blocking partner of the drwfirmrefCUDAsync declared first in the interface. It sends
        ''' drwfirmrefRequest items and returns drwfirmrefCUDResponse1.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function drwfirmrefCUD(ByVal request As drwfirmrefCUDRequest) As drwfirmrefCUDResponse1
        
        ''' <summary>
        ''' Task partner of wrrexportCUD, declared well after it. Both send the same wrrexportCUD
        ''' wrapper.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function wrrexportCUDAsync(ByVal request As wrrexportCUDRequest) As System.Threading.Tasks.Task(Of wrrexportCUDResponse1)
        
        ''' <summary>
        ''' Blocking wrrsupplyCUD carrying wrrsupplyRequest items.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function wrrsupplyCUD(ByVal request As wrrsupplyCUDRequest) As wrrsupplyCUDResponse1
        
        ''' <summary>
        ''' Task-returning wrrsupplyCUD.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function wrrsupplyCUDAsync(ByVal request As wrrsupplyCUDRequest) As System.Threading.Tasks.Task(Of wrrsupplyCUDResponse1)
        
        ''' <summary>
        ''' Lookup keyed by a boreholeno string. The reply member is getCasingResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getCasing(ByVal request As getCasingRequest) As getCasingResponse1
        
        ''' <summary>
        ''' Async getCasing.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getCasingAsync(ByVal request As getCasingRequest) As System.Threading.Tasks.Task(Of getCasingResponse1)
        
        ''' <summary>
        ''' Lookup by Integer plantID. The result is read from getCatchPermsResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getCatchPerms(ByVal request As getCatchPermsRequest) As getCatchPermsResponse1
        
        ''' <summary>
        ''' Task form of getCatchPerms.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getCatchPermsAsync(ByVal request As getCatchPermsRequest) As System.Threading.Tasks.Task(Of getCatchPermsResponse1)
        
        ''' <summary>
        ''' Lookup by Integer plantID. The reply member is getDRWFirmRefResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDRWFirmRef(ByVal request As getDRWFirmRefRequest) As getDRWFirmRefResponse1
        
        ''' <summary>
        ''' Non-blocking getDRWFirmRef.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getDRWFirmRefAsync(ByVal request As getDRWFirmRefRequest) As System.Threading.Tasks.Task(Of getDRWFirmRefResponse1)
        
        ''' <summary>
        ''' Lookup by Integer plantID. The result is exposed as getWRRExportResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getWRRExport(ByVal request As getWRRExportRequest) As getWRRExportResponse1
        
        ''' <summary>
        ''' Async getWRRExport.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getWRRExportAsync(ByVal request As getWRRExportRequest) As System.Threading.Tasks.Task(Of getWRRExportResponse1)
        
        ''' <summary>
        ''' Lookup by Integer plantID. The reply member is getWRRSupplyResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getWRRSupply(ByVal request As getWRRSupplyRequest) As getWRRSupplyResponse1
        
        ''' <summary>
        ''' Task form of getWRRSupply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getWRRSupplyAsync(ByVal request As getWRRSupplyRequest) As System.Threading.Tasks.Task(Of getWRRSupplyResponse1)
        
        ''' <summary>
        ''' Lookup keyed by a boreholeno string. The result member is getBoreCatchCondResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getBoreCatchCond(ByVal request As getBoreCatchCondRequest) As getBoreCatchCondResponse1
        
        ''' <summary>
        ''' Non-blocking getBoreCatchCond.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getBoreCatchCondAsync(ByVal request As getBoreCatchCondRequest) As System.Threading.Tasks.Task(Of getBoreCatchCondResponse1)
        
        ''' <summary>
        ''' Lookup by boreholeno. The reply member is getWatlevelResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getWatlevel(ByVal request As getWatlevelRequest) As getWatlevelResponse1
        
        ''' <summary>
        ''' Async getWatlevel.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function getWatlevelAsync(ByVal request As getWatlevelRequest) As System.Threading.Tasks.Task(Of getWatlevelResponse1)
        
        ''' <summary>
        ''' Sends an empty userPriviledges wrapper, since its request has no members, and blocks.
        ''' The spelling Priviledges is part of the wire names and must stay as written. The result
        ''' member is userPriviledgesResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function userPriviledges(ByVal request As userPriviledgesRequest) As userPriviledgesResponse1
        
        ''' <summary>
        ''' Task form of userPriviledges. It sends the same empty wrapper.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function userPriviledgesAsync(ByVal request As userPriviledgesRequest) As System.Threading.Tasks.Task(Of userPriviledgesResponse1)
    End Interface
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="climstraCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class climstraCUDRequest
        
        ''' <summary>
        ''' Each array item is written as its own unqualified climstraRequest element directly
        ''' inside the climstraCUD wrapper, with no enclosing array element. A Nothing item becomes
        ''' an xsi:nil element because IsNullable is true. A Nothing array and an empty array both
        ''' write no items, so the service cannot tell them apart.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("climstraRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public climstraRequest As climstraRequest()
        
        ''' <summary>
        ''' Leaves climstraRequest as Nothing. A request built this way and sent unchanged produces
        ''' an empty wrapper.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the caller's array reference, not a copy. Changing that array after construction
        ''' but before the call still changes what is sent.
        ''' </summary>
        Public Sub New(ByVal climstraRequest As climstraRequest())
            MyBase.New
            Me.climstraRequest = climstraRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="climstraCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class climstraCUDResponse1
        
        ''' <summary>
        ''' Because the XmlElement attribute names no element, the field name totalResponse is the
        ''' element name. Renaming the field would stop the reply from being read. If the reply has
        ''' no such element, the field stays Nothing, so callers should test it before use.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        ''' <summary>
        ''' Used when a reply is read into this type; it leaves totalResponse Nothing until the body
        ''' fills it in.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="chrostraCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class chrostraCUDRequest
        
        ''' <summary>
        ''' The element name chrostraRequest is fixed by the attribute string, so the field could be
        ''' renamed without changing the XML. Items are unqualified, so they carry no namespace even
        ''' though the wrapper is namespaced.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("chrostraRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public chrostraRequest As chrostraRequest()
        
        ''' <summary>
        ''' No items are set; an unchanged request sends an empty chrostraCUD wrapper.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal chrostraRequest As chrostraRequest())
            MyBase.New
            Me.chrostraRequest = chrostraRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="chrostraCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class chrostraCUDResponse1
        
        ''' <summary>
        ''' Filled from the totalResponse child of the chrostraCUDResponse wrapper. The class name
        ''' ends in 1, but WrapperName sets the element that is matched, so the class name has no
        ''' effect on the wire.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="catchpermCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class catchpermCUDRequest
        
        ''' <summary>
        ''' Repeated catchpermRequest elements are read back into a fresh array when a message is
        ''' parsed. When writing, their order follows the array index. Example: a two-item array
        ''' writes item 0 and then item 1 as sibling elements.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("catchpermRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public catchpermRequest As catchpermRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal catchpermRequest As catchpermRequest())
            MyBase.New
            Me.catchpermRequest = catchpermRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="catchpermCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class catchpermCUDResponse1
        
        ''' <summary>
        ''' Holds the catchpermCUD reply. Without IsNullable, a Nothing value would be left out
        ''' entirely rather than written as nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="drwfirmCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class drwfirmCUDRequest
        
        ''' <summary>
        ''' drwfirmRequest items are flattened under the wrapper. An item that is Nothing still
        ''' takes its place in the sequence as a nil element, so positions are kept.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("drwfirmRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public drwfirmRequest As drwfirmRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal drwfirmRequest As drwfirmRequest())
            MyBase.New
            Me.drwfirmRequest = drwfirmRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="drwfirmCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class drwfirmCUDResponse1
        
        ''' <summary>
        ''' Reply member for drwfirmCUD. Its Order of 0 makes it the first, and only, child of the
        ''' drwfirmCUDResponse wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="borhremaCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class borhremaCUDRequest
        
        ''' <summary>
        ''' The MessageBodyMember namespace is the service namespace, but the Unqualified form means
        ''' each borhremaRequest element is written without a namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("borhremaRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public borhremaRequest As borhremaRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal borhremaRequest As borhremaRequest())
            MyBase.New
            Me.borhremaRequest = borhremaRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="borhremaCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class borhremaCUDResponse1
        
        ''' <summary>
        ''' Left Nothing when the borhremaCUDResponse wrapper lacks a totalResponse child.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="casingCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class casingCUDRequest
        
        ''' <summary>
        ''' casingRequest items go out as repeated sibling elements. Passing an array of length 0
        ''' sends the wrapper with no children.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("casingRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public casingRequest As casingRequest()
        
        ''' <summary>
        ''' Creates the request with casingRequest unset. Assign the array before calling casingCUD,
        ''' or nothing is sent inside the wrapper.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal casingRequest As casingRequest())
            MyBase.New
            Me.casingRequest = casingRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="casingCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class casingCUDResponse1
        
        ''' <summary>
        ''' Its element name comes from the field name. Keep totalResponse as written to stay in
        ''' step with the service's reply.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="abandgroutCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class abandgroutCUDRequest
        
        ''' <summary>
        ''' Each abandgroutRequest becomes its own element. IsNullable lets the array hold Nothing
        ''' entries, which are sent as nil elements rather than skipped.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("abandgroutRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public abandgroutRequest As abandgroutRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal abandgroutRequest As abandgroutRequest())
            MyBase.New
            Me.abandgroutRequest = abandgroutRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="abandgroutCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class abandgroutCUDResponse1
        
        ''' <summary>
        ''' Reply content for abandgroutCUD. It is Nothing if the service returns the wrapper
        ''' without this child.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="borhdiamCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class borhdiamCUDRequest
        
        ''' <summary>
        ''' borhdiamRequest uses explicit element naming and an unqualified form, so the XML element
        ''' matches the attribute string exactly.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("borhdiamRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public borhdiamRequest As borhdiamRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal borhdiamRequest As borhdiamRequest())
            MyBase.New
            Me.borhdiamRequest = borhdiamRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="borhdiamCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class borhdiamCUDResponse1
        
        ''' <summary>
        ''' Single body member of borhdiamCUDResponse. Nothing else in the reply body is read into
        ''' this class.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="biostraCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class biostraCUDRequest
        
        ''' <summary>
        ''' biostraRequest items are serialized one after another under the biostraCUD wrapper, with
        ''' no container element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("biostraRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public biostraRequest As biostraRequest()
        
        ''' <summary>
        ''' Leaves the array Nothing, which sends zero biostraRequest elements.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal biostraRequest As biostraRequest())
            MyBase.New
            Me.biostraRequest = biostraRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="biostraCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class biostraCUDResponse1
        
        ''' <summary>
        ''' Filled from the unqualified totalResponse element of the reply.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="analysesCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class analysesCUDRequest
        
        ''' <summary>
        ''' analysesRequest items are flattened. A Nothing array sends nothing inside the wrapper,
        ''' while an array with one Nothing entry sends a single nil element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("analysesRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public analysesRequest As analysesRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal analysesRequest As analysesRequest())
            MyBase.New
            Me.analysesRequest = analysesRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="analysesCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class analysesCUDResponse1
        
        ''' <summary>
        ''' Reply holder for analysesCUD. Callers should check it for Nothing before reading it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="boreholeCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class boreholeCUDRequest
        
        ''' <summary>
        ''' boreholeRequest items are written in array order as unqualified siblings under the
        ''' boreholeCUD wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("boreholeRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeRequest As boreholeRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Keeps the passed array itself. Later edits to that array are seen when the message is
        ''' serialized.
        ''' </summary>
        Public Sub New(ByVal boreholeRequest As boreholeRequest())
            MyBase.New
            Me.boreholeRequest = boreholeRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="boreholeCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class boreholeCUDResponse1
        
        ''' <summary>
        ''' The totalResponse child of boreholeCUDResponse is read into this field; its name must
        ''' match the element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="boredocCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class boredocCUDRequest
        
        ''' <summary>
        ''' Repeated boredocRequest elements with nil allowed for Nothing entries.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("boredocRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boredocRequest As boredocRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boredocRequest As boredocRequest())
            MyBase.New
            Me.boredocRequest = boredocRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="boredocCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class boredocCUDResponse1
        
        ''' <summary>
        ''' Result for boredocCUD. Its absence in the reply leaves Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="abandparamCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class abandparamCUDRequest
        
        ''' <summary>
        ''' abandparamRequest items form the whole body under the abandparamCUD wrapper. This is the
        ''' only body member, at Order 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("abandparamRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public abandparamRequest As abandparamRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal abandparamRequest As abandparamRequest())
            MyBase.New
            Me.abandparamRequest = abandparamRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="abandparamCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class abandparamCUDResponse1
        
        ''' <summary>
        ''' Field name doubles as the element name, because the attribute gives none.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="borecatchcondCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class borecatchcondCUDRequest
        
        ''' <summary>
        ''' borecatchcondRequest elements are flattened. An empty array and Nothing look the same on
        ''' the wire.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("borecatchcondRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public borecatchcondRequest As borecatchcondRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal borecatchcondRequest As borecatchcondRequest())
            MyBase.New
            Me.borecatchcondRequest = borecatchcondRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="borecatchcondCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class borecatchcondCUDResponse1
        
        ''' <summary>
        ''' Read from the borecatchcondCUDResponse wrapper. It stays Nothing if the child is
        ''' missing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="mineralsCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class mineralsCUDRequest
        
        ''' <summary>
        ''' mineralsRequest items are unqualified children. The element name is set by the
        ''' attribute, not by the field name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("mineralsRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public mineralsRequest As mineralsRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal mineralsRequest As mineralsRequest())
            MyBase.New
            Me.mineralsRequest = mineralsRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="mineralsCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class mineralsCUDResponse1
        
        ''' <summary>
        ''' Reply member of mineralsCUD, matched by the name totalResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="localityplantCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class localityplantCUDRequest
        
        ''' <summary>
        ''' localityplantRequest elements repeat once per array slot, with nil written for Nothing
        ''' entries.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("localityplantRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public localityplantRequest As localityplantRequest()
        
        ''' <summary>
        ''' Array left Nothing, so an unchanged request sends an empty wrapper.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal localityplantRequest As localityplantRequest())
            MyBase.New
            Me.localityplantRequest = localityplantRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="localityplantCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class localityplantCUDResponse1
        
        ''' <summary>
        ''' Filled from the reply's totalResponse child, if there is one.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="localityCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class localityCUDRequest
        
        ''' <summary>
        ''' localityRequest items are written as siblings with no namespace, under the namespaced
        ''' localityCUD wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("localityRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public localityRequest As localityRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal localityRequest As localityRequest())
            MyBase.New
            Me.localityRequest = localityRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="localityCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class localityCUDResponse1
        
        ''' <summary>
        ''' Reply holder for localityCUD. Check it for Nothing before use.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="lithstraCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class lithstraCUDRequest
        
        ''' <summary>
        ''' lithstraRequest items are flattened. A two-item array, for example, produces exactly two
        ''' lithstraRequest elements.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("lithstraRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public lithstraRequest As lithstraRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal lithstraRequest As lithstraRequest())
            MyBase.New
            Me.lithstraRequest = lithstraRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="lithstraCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class lithstraCUDResponse1
        
        ''' <summary>
        ''' Read from the unqualified totalResponse element in the lithstraCUDResponse wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="lithsampCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class lithsampCUDRequest
        
        ''' <summary>
        ''' lithsampRequest elements, one per array item, with IsNullable keeping Nothing entries as
        ''' nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("lithsampRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public lithsampRequest As lithsampRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal lithsampRequest As lithsampRequest())
            MyBase.New
            Me.lithsampRequest = lithsampRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="lithsampCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class lithsampCUDResponse1
        
        ''' <summary>
        ''' Result for lithsampCUD. The field name must stay totalResponse to keep matching the
        ''' reply.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="intakeCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class intakeCUDRequest
        
        ''' <summary>
        ''' intakeRequest items go out in index order under intakeCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("intakeRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public intakeRequest As intakeRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The given array is kept by reference, so the caller and this request share it.
        ''' </summary>
        Public Sub New(ByVal intakeRequest As intakeRequest())
            MyBase.New
            Me.intakeRequest = intakeRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="intakeCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class intakeCUDResponse1
        
        ''' <summary>
        ''' Filled from intakeCUDResponse. It is Nothing when the reply omits the child.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="grwsoilsampleCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class grwsoilsampleCUDRequest
        
        ''' <summary>
        ''' grwsoilsampleRequest items form repeated unqualified elements, and the attribute fixes
        ''' their name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("grwsoilsampleRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public grwsoilsampleRequest As grwsoilsampleRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal grwsoilsampleRequest As grwsoilsampleRequest())
            MyBase.New
            Me.grwsoilsampleRequest = grwsoilsampleRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="grwsoilsampleCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class grwsoilsampleCUDResponse1
        
        ''' <summary>
        ''' Reply member of grwsoilsampleCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="outtakeCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class outtakeCUDRequest
        
        ''' <summary>
        ''' outtakeRequest elements are flattened. Zero items and Nothing are indistinguishable to
        ''' the service.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("outtakeRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public outtakeRequest As outtakeRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal outtakeRequest As outtakeRequest())
            MyBase.New
            Me.outtakeRequest = outtakeRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="outtakeCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class outtakeCUDResponse1
        
        ''' <summary>
        ''' Read from the outtakeCUDResponse wrapper's totalResponse child.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="minorcompsCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class minorcompsCUDRequest
        
        ''' <summary>
        ''' minorcompsRequest items are written as siblings, with a Nothing item sent as nil rather
        ''' than dropped.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("minorcompsRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public minorcompsRequest As minorcompsRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal minorcompsRequest As minorcompsRequest())
            MyBase.New
            Me.minorcompsRequest = minorcompsRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="minorcompsCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class minorcompsCUDResponse1
        
        ''' <summary>
        ''' Result for minorcompsCUD. Check it for Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="gravpackCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class gravpackCUDRequest
        
        ''' <summary>
        ''' gravpackRequest items go out unqualified under the gravpackCUD wrapper, one element per
        ''' slot.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("gravpackRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public gravpackRequest As gravpackRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal gravpackRequest As gravpackRequest())
            MyBase.New
            Me.gravpackRequest = gravpackRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="gravpackCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class gravpackCUDResponse1
        
        ''' <summary>
        ''' The name of this field is the reply element name it is read from.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="geotechnicsCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class geotechnicsCUDRequest
        
        ''' <summary>
        ''' geotechnicsRequest elements repeat in array order with no container element around them.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("geotechnicsRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public geotechnicsRequest As geotechnicsRequest()
        
        ''' <summary>
        ''' Leaves geotechnicsRequest Nothing, which sends an empty wrapper.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal geotechnicsRequest As geotechnicsRequest())
            MyBase.New
            Me.geotechnicsRequest = geotechnicsRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="geotechnicsCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class geotechnicsCUDResponse1
        
        ''' <summary>
        ''' Filled from geotechnicsCUDResponse. It stays Nothing if the child is absent.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="fossilsCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class fossilsCUDRequest
        
        ''' <summary>
        ''' fossilsRequest items are flattened into sibling elements, and nil is allowed for Nothing
        ''' entries.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("fossilsRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public fossilsRequest As fossilsRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal fossilsRequest As fossilsRequest())
            MyBase.New
            Me.fossilsRequest = fossilsRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="fossilsCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class fossilsCUDResponse1
        
        ''' <summary>
        ''' Reply holder for fossilsCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="fieldwatcondCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class fieldwatcondCUDRequest
        
        ''' <summary>
        ''' fieldwatcondRequest elements carry no namespace, because the form is Unqualified.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("fieldwatcondRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public fieldwatcondRequest As fieldwatcondRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal fieldwatcondRequest As fieldwatcondRequest())
            MyBase.New
            Me.fieldwatcondRequest = fieldwatcondRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="fieldwatcondCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class fieldwatcondCUDResponse1
        
        ''' <summary>
        ''' Read from the totalResponse element in the fieldwatcondCUDResponse wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="grwchemsampleCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class grwchemsampleCUDRequest
        
        ''' <summary>
        ''' grwchemsampleRequest items are flattened. The element name is fixed by the attribute, so
        ''' renaming the field is safe.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("grwchemsampleRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public grwchemsampleRequest As grwchemsampleRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal grwchemsampleRequest As grwchemsampleRequest())
            MyBase.New
            Me.grwchemsampleRequest = grwchemsampleRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="grwchemsampleCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class grwchemsampleCUDResponse1
        
        ''' <summary>
        ''' Result member of grwchemsampleCUD, matched by field name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="grwairsampleCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class grwairsampleCUDRequest
        
        ''' <summary>
        ''' grwairsampleRequest items go out as repeated siblings in index order.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("grwairsampleRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public grwairsampleRequest As grwairsampleRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal grwairsampleRequest As grwairsampleRequest())
            MyBase.New
            Me.grwairsampleRequest = grwairsampleRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="grwairsampleCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class grwairsampleCUDResponse1
        
        ''' <summary>
        ''' Filled from the grwairsampleCUDResponse wrapper. It is Nothing when the reply has no
        ''' totalResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="groutCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class groutCUDRequest
        
        ''' <summary>
        ''' groutRequest elements, one per array item, with nil for Nothing entries.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("groutRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public groutRequest As groutRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the passed groutRequest array by reference.
        ''' </summary>
        Public Sub New(ByVal groutRequest As groutRequest())
            MyBase.New
            Me.groutRequest = groutRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="groutCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class groutCUDResponse1
        
        ''' <summary>
        ''' Reply holder for groutCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWatlevMp", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getWatlevMpRequest
        
        ''' <summary>
        ''' A single string, not an array. Because IsNullable is true, Nothing is sent as a nil
        ''' boreholeno element, while an empty string is sent as an empty element, so the service
        ''' sees those two cases differently.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeno As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the one key this lookup sends.
        ''' </summary>
        Public Sub New(ByVal boreholeno As String)
            MyBase.New
            Me.boreholeno = boreholeno
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWatlevMpResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getWatlevMpResponse1
        
        ''' <summary>
        ''' The element read here is named getWatlevMpResponse, after the field, not totalResponse.
        ''' Renaming the field would break reading the reply.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public getWatlevMpResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal getWatlevMpResponse As responseAll)
            MyBase.New
            Me.getWatlevMpResponse = getWatlevMpResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWRRCatchment", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getWRRCatchmentRequest
        
        ''' <summary>
        ''' An Integer has no Nothing state, so the element is always written. A request made with
        ''' the parameterless constructor therefore sends plantID 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public plantID As Integer
        
        ''' <summary>
        ''' Leaves plantID at 0, and that 0 is what goes out if it is not set afterwards.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal plantID As Integer)
            MyBase.New
            Me.plantID = plantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWRRCatchmentResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getWRRCatchmentResponse1
        
        ''' <summary>
        ''' Read from the getWRRCatchmentResponse child of the reply wrapper. It stays Nothing if
        ''' that child is missing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public getWRRCatchmentResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal getWRRCatchmentResponse As responseAll)
            MyBase.New
            Me.getWRRCatchmentResponse = getWRRCatchmentResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="boreholeinjunctionCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class boreholeinjunctionCUDRequest
        
        ''' <summary>
        ''' The element name is given as boreholeinjunctionRequest in lower case. Visual Basic
        ''' ignores case in the type name boreholeInjunctionRequest, but XML does not, so the
        ''' attribute string is what must match the service.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("boreholeinjunctionRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeinjunctionRequest As boreholeInjunctionRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeinjunctionRequest As boreholeInjunctionRequest())
            MyBase.New
            Me.boreholeinjunctionRequest = boreholeinjunctionRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="boreholeinjunctionCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class boreholeinjunctionCUDResponse1
        
        ''' <summary>
        ''' Reply member of boreholeinjunctionCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="drwplantcompanytypeCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class drwplantcompanytypeCUDRequest
        
        ''' <summary>
        ''' drwplantcompanytypeRequest items are flattened into repeated unqualified elements.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("drwplantcompanytypeRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public drwplantcompanytypeRequest As drwplantcompanytypeRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal drwplantcompanytypeRequest As drwplantcompanytypeRequest())
            MyBase.New
            Me.drwplantcompanytypeRequest = drwplantcompanytypeRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="drwplantcompanytypeCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class drwplantcompanytypeCUDResponse1
        
        ''' <summary>
        ''' Filled from drwplantcompanytypeCUDResponse's totalResponse child.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="drwplantintakeCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class drwplantintakeCUDRequest
        
        ''' <summary>
        ''' drwplantintakeRequest elements go out in array order, with nil for Nothing entries.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("drwplantintakeRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public drwplantintakeRequest As drwplantintakeRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal drwplantintakeRequest As drwplantintakeRequest())
            MyBase.New
            Me.drwplantintakeRequest = drwplantintakeRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="drwplantintakeCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class drwplantintakeCUDResponse1
        
        ''' <summary>
        ''' Result for drwplantintakeCUD. Check it for Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="frequencymodificationCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class frequencymodificationCUDRequest
        
        ''' <summary>
        ''' frequencymodificationRequest items are written as siblings, and an empty or Nothing
        ''' array sends none.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("frequencymodificationRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public frequencymodificationRequest As frequencymodificationRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal frequencymodificationRequest As frequencymodificationRequest())
            MyBase.New
            Me.frequencymodificationRequest = frequencymodificationRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="frequencymodificationCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class frequencymodificationCUDResponse1
        
        ''' <summary>
        ''' Read from the frequencymodificationCUDResponse wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="grwairanalysisCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class grwairanalysisCUDRequest
        
        ''' <summary>
        ''' grwairanalysisRequest items, one element each, under the namespaced wrapper but
        ''' unqualified themselves.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("grwairanalysisRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public grwairanalysisRequest As grwairanalysisRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal grwairanalysisRequest As grwairanalysisRequest())
            MyBase.New
            Me.grwairanalysisRequest = grwairanalysisRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="grwairanalysisCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class grwairanalysisCUDResponse1
        
        ''' <summary>
        ''' Reply holder for grwairanalysisCUD. Its name doubles as the element name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="grwairsampledocCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class grwairsampledocCUDRequest
        
        ''' <summary>
        ''' grwairsampledocRequest elements are flattened, and the attribute fixes their name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("grwairsampledocRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public grwairsampledocRequest As grwairsampledocRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal grwairsampledocRequest As grwairsampledocRequest())
            MyBase.New
            Me.grwairsampledocRequest = grwairsampledocRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="grwairsampledocCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class grwairsampledocCUDResponse1
        
        ''' <summary>
        ''' Result member of grwairsampledocCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="grwairsampleremarkCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class grwairsampleremarkCUDRequest
        
        ''' <summary>
        ''' grwairsampleremarkRequest items repeat in index order, with Nothing sent as nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("grwairsampleremarkRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public grwairsampleremarkRequest As grwairsampleremarkRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal grwairsampleremarkRequest As grwairsampleremarkRequest())
            MyBase.New
            Me.grwairsampleremarkRequest = grwairsampleremarkRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="grwairsampleremarkCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class grwairsampleremarkCUDResponse1
        
        ''' <summary>
        ''' Filled from grwairsampleremarkCUDResponse. It is Nothing if the child is absent.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="grwchemanalysisCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class grwchemanalysisCUDRequest
        
        ''' <summary>
        ''' grwchemanalysisRequest items go out as unqualified siblings.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("grwchemanalysisRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public grwchemanalysisRequest As grwchemanalysisRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Holds the supplied array by reference.
        ''' </summary>
        Public Sub New(ByVal grwchemanalysisRequest As grwchemanalysisRequest())
            MyBase.New
            Me.grwchemanalysisRequest = grwchemanalysisRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="grwchemanalysisCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class grwchemanalysisCUDResponse1
        
        ''' <summary>
        ''' Reply member of grwchemanalysisCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="grwchemsampledocCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class grwchemsampledocCUDRequest
        
        ''' <summary>
        ''' grwchemsampledocRequest elements are flattened under the wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("grwchemsampledocRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public grwchemsampledocRequest As grwchemsampledocRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal grwchemsampledocRequest As grwchemsampledocRequest())
            MyBase.New
            Me.grwchemsampledocRequest = grwchemsampledocRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="grwchemsampledocCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class grwchemsampledocCUDResponse1
        
        ''' <summary>
        ''' Read from the totalResponse element of grwchemsampledocCUDResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="grwsampleremarkCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class grwsampleremarkCUDRequest
        
        ''' <summary>
        ''' grwsampleremarkRequest items are written one element per slot; zero items and Nothing
        ''' look the same on the wire.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("grwsampleremarkRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public grwsampleremarkRequest As grwsampleremarkRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal grwsampleremarkRequest As grwsampleremarkRequest())
            MyBase.New
            Me.grwsampleremarkRequest = grwsampleremarkRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="grwsampleremarkCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class grwsampleremarkCUDResponse1
        
        ''' <summary>
        ''' Result for grwsampleremarkCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="grwsoilanalysisCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class grwsoilanalysisCUDRequest
        
        ''' <summary>
        ''' grwsoilanalysisRequest elements in array order, with nil for Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("grwsoilanalysisRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public grwsoilanalysisRequest As grwsoilanalysisRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal grwsoilanalysisRequest As grwsoilanalysisRequest())
            MyBase.New
            Me.grwsoilanalysisRequest = grwsoilanalysisRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="grwsoilanalysisCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class grwsoilanalysisCUDResponse1
        
        ''' <summary>
        ''' Filled from grwsoilanalysisCUDResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="grwsoilsampledocCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class grwsoilsampledocCUDRequest
        
        ''' <summary>
        ''' grwsoilsampledocRequest items are flattened into sibling elements with no namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("grwsoilsampledocRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public grwsoilsampledocRequest As grwsoilsampledocRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal grwsoilsampledocRequest As grwsoilsampledocRequest())
            MyBase.New
            Me.grwsoilsampledocRequest = grwsoilsampledocRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="grwsoilsampledocCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class grwsoilsampledocCUDResponse1
        
        ''' <summary>
        ''' Reply holder for grwsoilsampledocCUD. Check it for Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="grwsoilsampleremarkCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class grwsoilsampleremarkCUDRequest
        
        ''' <summary>
        ''' grwsoilsampleremarkRequest elements repeat, and the attribute string sets their name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("grwsoilsampleremarkRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public grwsoilsampleremarkRequest As grwsoilsampleremarkRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal grwsoilsampleremarkRequest As grwsoilsampleremarkRequest())
            MyBase.New
            Me.grwsoilsampleremarkRequest = grwsoilsampleremarkRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="grwsoilsampleremarkCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class grwsoilsampleremarkCUDResponse1
        
        ''' <summary>
        ''' Result member of grwsoilsampleremarkCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="injunctionmeasureCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class injunctionmeasureCUDRequest
        
        ''' <summary>
        ''' injunctionmeasureRequest items go out unqualified, one per array slot.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("injunctionmeasureRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public injunctionmeasureRequest As injunctionmeasureRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal injunctionmeasureRequest As injunctionmeasureRequest())
            MyBase.New
            Me.injunctionmeasureRequest = injunctionmeasureRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="injunctionmeasureCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class injunctionmeasureCUDResponse1
        
        ''' <summary>
        ''' Read from injunctionmeasureCUDResponse. It stays Nothing when the reply omits it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="intakecatchmentCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class intakecatchmentCUDRequest
        
        ''' <summary>
        ''' intakecatchmentRequest items are flattened, with nil allowed for Nothing entries.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("intakecatchmentRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public intakecatchmentRequest As intakecatchmentRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal intakecatchmentRequest As intakecatchmentRequest())
            MyBase.New
            Me.intakecatchmentRequest = intakecatchmentRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="intakecatchmentCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class intakecatchmentCUDResponse1
        
        ''' <summary>
        ''' Reply member of intakecatchmentCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="localityborholeCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class localityborholeCUDRequest
        
        ''' <summary>
        ''' localityborholeRequest elements, whose spelling must match the service exactly, are
        ''' written in index order.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("localityborholeRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public localityborholeRequest As localityborholeRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal localityborholeRequest As localityborholeRequest())
            MyBase.New
            Me.localityborholeRequest = localityborholeRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="localityborholeCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class localityborholeCUDResponse1
        
        ''' <summary>
        ''' Filled from localityborholeCUDResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="localitygeotechdocCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class localitygeotechdocCUDRequest
        
        ''' <summary>
        ''' localitygeotechdocRequest items go out as repeated siblings.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("localitygeotechdocRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public localitygeotechdocRequest As localitygeotechdocRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal localitygeotechdocRequest As localitygeotechdocRequest())
            MyBase.New
            Me.localitygeotechdocRequest = localitygeotechdocRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="localitygeotechdocCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class localitygeotechdocCUDResponse1
        
        ''' <summary>
        ''' Result for localitygeotechdocCUD, matched by the field name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="localitysamplesiteCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class localitysamplesiteCUDRequest
        
        ''' <summary>
        ''' localitysamplesiteRequest items are flattened, and an empty array sends no children.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("localitysamplesiteRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public localitysamplesiteRequest As localitysamplesiteRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal localitysamplesiteRequest As localitysamplesiteRequest())
            MyBase.New
            Me.localitysamplesiteRequest = localitysamplesiteRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="localitysamplesiteCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class localitysamplesiteCUDResponse1
        
        ''' <summary>
        ''' Read from the localitysamplesiteCUDResponse wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="measuringstationCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class measuringstationCUDRequest
        
        ''' <summary>
        ''' measuringstationRequest elements, one per slot, with Nothing written as nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("measuringstationRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public measuringstationRequest As measuringstationRequest()
        
        ''' <summary>
        ''' An unchanged request sends an empty measuringstationCUD wrapper.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal measuringstationRequest As measuringstationRequest())
            MyBase.New
            Me.measuringstationRequest = measuringstationRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="measuringstationCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class measuringstationCUDResponse1
        
        ''' <summary>
        ''' Reply holder for measuringstationCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="plantinjunctionCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class plantinjunctionCUDRequest
        
        ''' <summary>
        ''' As with the borehole variant, the element name is lower case in the attribute while the
        ''' type is written plantInjunctionRequest. Only the attribute string reaches the wire.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("plantinjunctionRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public plantinjunctionRequest As plantInjunctionRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal plantinjunctionRequest As plantInjunctionRequest())
            MyBase.New
            Me.plantinjunctionRequest = plantinjunctionRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="plantinjunctionCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class plantinjunctionCUDResponse1
        
        ''' <summary>
        ''' Result member of plantinjunctionCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="pltairanalysisCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class pltairanalysisCUDRequest
        
        ''' <summary>
        ''' pltairanalysisRequest items go out unqualified in array order.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("pltairanalysisRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public pltairanalysisRequest As pltairanalysisRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal pltairanalysisRequest As pltairanalysisRequest())
            MyBase.New
            Me.pltairanalysisRequest = pltairanalysisRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="pltairanalysisCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class pltairanalysisCUDResponse1
        
        ''' <summary>
        ''' Filled from pltairanalysisCUDResponse. Check it for Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="pltairsampledocCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class pltairsampledocCUDRequest
        
        ''' <summary>
        ''' pltairsampledocRequest elements are flattened under the wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("pltairsampledocRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public pltairsampledocRequest As pltairsampledocRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal pltairsampledocRequest As pltairsampledocRequest())
            MyBase.New
            Me.pltairsampledocRequest = pltairsampledocRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="pltairsampledocCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class pltairsampledocCUDResponse1
        
        ''' <summary>
        ''' Reply member of pltairsampledocCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="pltairsampleremarkCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class pltairsampleremarkCUDRequest
        
        ''' <summary>
        ''' pltairsampleremarkRequest items, with nil kept for Nothing entries.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("pltairsampleremarkRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public pltairsampleremarkRequest As pltairsampleremarkRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal pltairsampleremarkRequest As pltairsampleremarkRequest())
            MyBase.New
            Me.pltairsampleremarkRequest = pltairsampleremarkRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="pltairsampleremarkCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class pltairsampleremarkCUDResponse1
        
        ''' <summary>
        ''' Read from pltairsampleremarkCUDResponse's totalResponse child.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="pltchemanalysisCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class pltchemanalysisCUDRequest
        
        ''' <summary>
        ''' pltchemanalysisRequest elements repeat, one per array item.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("pltchemanalysisRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public pltchemanalysisRequest As pltchemanalysisRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal pltchemanalysisRequest As pltchemanalysisRequest())
            MyBase.New
            Me.pltchemanalysisRequest = pltchemanalysisRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="pltchemanalysisCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class pltchemanalysisCUDResponse1
        
        ''' <summary>
        ''' Result for pltchemanalysisCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="pltchemsampledocCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class pltchemsampledocCUDRequest
        
        ''' <summary>
        ''' pltchemsampledocRequest items are written as unqualified siblings.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("pltchemsampledocRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public pltchemsampledocRequest As pltchemsampledocRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Keeps the passed array reference rather than copying it.
        ''' </summary>
        Public Sub New(ByVal pltchemsampledocRequest As pltchemsampledocRequest())
            MyBase.New
            Me.pltchemsampledocRequest = pltchemsampledocRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="pltchemsampledocCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class pltchemsampledocCUDResponse1
        
        ''' <summary>
        ''' Filled from the pltchemsampledocCUDResponse wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="pltchemsampleremarkCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class pltchemsampleremarkCUDRequest
        
        ''' <summary>
        ''' pltchemsampleremarkRequest items are flattened; Nothing and an empty array both send
        ''' none.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("pltchemsampleremarkRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public pltchemsampleremarkRequest As pltchemsampleremarkRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal pltchemsampleremarkRequest As pltchemsampleremarkRequest())
            MyBase.New
            Me.pltchemsampleremarkRequest = pltchemsampleremarkRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="pltchemsampleremarkCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class pltchemsampleremarkCUDResponse1
        
        ''' <summary>
        ''' Reply holder for pltchemsampleremarkCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="poiairanalysisCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class poiairanalysisCUDRequest
        
        ''' <summary>
        ''' poiairanalysisRequest elements go out in index order.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("poiairanalysisRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public poiairanalysisRequest As poiairanalysisRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal poiairanalysisRequest As poiairanalysisRequest())
            MyBase.New
            Me.poiairanalysisRequest = poiairanalysisRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="poiairanalysisCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class poiairanalysisCUDResponse1
        
        ''' <summary>
        ''' Result member of poiairanalysisCUD. Its absence leaves Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="poiairsampledocCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class poiairsampledocCUDRequest
        
        ''' <summary>
        ''' poiairsampledocRequest items, each written as its own unqualified element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("poiairsampledocRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public poiairsampledocRequest As poiairsampledocRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal poiairsampledocRequest As poiairsampledocRequest())
            MyBase.New
            Me.poiairsampledocRequest = poiairsampledocRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="poiairsampledocCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class poiairsampledocCUDResponse1
        
        ''' <summary>
        ''' Read from poiairsampledocCUDResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="poiairsampleremarkCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class poiairsampleremarkCUDRequest
        
        ''' <summary>
        ''' poiairsampleremarkRequest elements are flattened, with nil for Nothing entries.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("poiairsampleremarkRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public poiairsampleremarkRequest As poiairsampleremarkRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal poiairsampleremarkRequest As poiairsampleremarkRequest())
            MyBase.New
            Me.poiairsampleremarkRequest = poiairsampleremarkRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="poiairsampleremarkCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class poiairsampleremarkCUDResponse1
        
        ''' <summary>
        ''' Reply member of poiairsampleremarkCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="poisoilanalysisCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class poisoilanalysisCUDRequest
        
        ''' <summary>
        ''' poisoilanalysisRequest items are written as siblings with no container.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("poisoilanalysisRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public poisoilanalysisRequest As poisoilanalysisRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal poisoilanalysisRequest As poisoilanalysisRequest())
            MyBase.New
            Me.poisoilanalysisRequest = poisoilanalysisRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="poisoilanalysisCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class poisoilanalysisCUDResponse1
        
        ''' <summary>
        ''' Filled from poisoilanalysisCUDResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="poisoilsampledocCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class poisoilsampledocCUDRequest
        
        ''' <summary>
        ''' poisoilsampledocRequest elements, one per slot.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("poisoilsampledocRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public poisoilsampledocRequest As poisoilsampledocRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal poisoilsampledocRequest As poisoilsampledocRequest())
            MyBase.New
            Me.poisoilsampledocRequest = poisoilsampledocRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="poisoilsampledocCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class poisoilsampledocCUDResponse1
        
        ''' <summary>
        ''' Result for poisoilsampledocCUD. Check it for Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="poisoilsampleremarkCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class poisoilsampleremarkCUDRequest
        
        ''' <summary>
        ''' poisoilsampleremarkRequest items go out unqualified, and the attribute names them.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("poisoilsampleremarkRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public poisoilsampleremarkRequest As poisoilsampleremarkRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal poisoilsampleremarkRequest As poisoilsampleremarkRequest())
            MyBase.New
            Me.poisoilsampleremarkRequest = poisoilsampleremarkRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="poisoilsampleremarkCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class poisoilsampleremarkCUDResponse1
        
        ''' <summary>
        ''' Read from the poisoilsampleremarkCUDResponse wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="poiwateranalysisCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class poiwateranalysisCUDRequest
        
        ''' <summary>
        ''' poiwateranalysisRequest items are flattened in index order.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("poiwateranalysisRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public poiwateranalysisRequest As poiwateranalysisRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal poiwateranalysisRequest As poiwateranalysisRequest())
            MyBase.New
            Me.poiwateranalysisRequest = poiwateranalysisRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="poiwateranalysisCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class poiwateranalysisCUDResponse1
        
        ''' <summary>
        ''' Reply holder for poiwateranalysisCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="poiwatersampleCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class poiwatersampleCUDRequest
        
        ''' <summary>
        ''' poiwatersampleRequest elements repeat, with nil for Nothing entries.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("poiwatersampleRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public poiwatersampleRequest As poiwatersampleRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the given array by reference.
        ''' </summary>
        Public Sub New(ByVal poiwatersampleRequest As poiwatersampleRequest())
            MyBase.New
            Me.poiwatersampleRequest = poiwatersampleRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="poiwatersampleCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class poiwatersampleCUDResponse1
        
        ''' <summary>
        ''' Result member of poiwatersampleCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="poiwatersampledocCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class poiwatersampledocCUDRequest
        
        ''' <summary>
        ''' poiwatersampledocRequest items are written as unqualified siblings.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("poiwatersampledocRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public poiwatersampledocRequest As poiwatersampledocRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal poiwatersampledocRequest As poiwatersampledocRequest())
            MyBase.New
            Me.poiwatersampledocRequest = poiwatersampledocRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="poiwatersampledocCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class poiwatersampledocCUDResponse1
        
        ''' <summary>
        ''' Filled from poiwatersampledocCUDResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="poiwatersampleremarkCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class poiwatersampleremarkCUDRequest
        
        ''' <summary>
        ''' poiwatersampleremarkRequest items are flattened; zero items sends an empty wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("poiwatersampleremarkRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public poiwatersampleremarkRequest As poiwatersampleremarkRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal poiwatersampleremarkRequest As poiwatersampleremarkRequest())
            MyBase.New
            Me.poiwatersampleremarkRequest = poiwatersampleremarkRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="poiwatersampleremarkCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class poiwatersampleremarkCUDResponse1
        
        ''' <summary>
        ''' Reply member of poiwatersampleremarkCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="substancefrequencyCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class substancefrequencyCUDRequest
        
        ''' <summary>
        ''' substancefrequencyRequest elements, one per array item.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("substancefrequencyRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public substancefrequencyRequest As substancefrequencyRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal substancefrequencyRequest As substancefrequencyRequest())
            MyBase.New
            Me.substancefrequencyRequest = substancefrequencyRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="substancefrequencyCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class substancefrequencyCUDResponse1
        
        ''' <summary>
        ''' Read from substancefrequencyCUDResponse. It stays Nothing if that child is missing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="treatmentplantCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class treatmentplantCUDRequest
        
        ''' <summary>
        ''' treatmentplantRequest items go out in array order under treatmentplantCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("treatmentplantRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public treatmentplantRequest As treatmentplantRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal treatmentplantRequest As treatmentplantRequest())
            MyBase.New
            Me.treatmentplantRequest = treatmentplantRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="treatmentplantCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class treatmentplantCUDResponse1
        
        ''' <summary>
        ''' Result for treatmentplantCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getSingleDRWPlant", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getSingleDRWPlantRequest
        
        ''' <summary>
        ''' An Integer key that is always written; left unset, it goes out as 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public plantID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal plantID As Integer)
            MyBase.New
            Me.plantID = plantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getSingleDRWPlantResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getSingleDRWPlantResponse1
        
        ''' <summary>
        ''' The reply element is getSingleDRWPlantResponse, named after this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public getSingleDRWPlantResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal getSingleDRWPlantResponse As responseAll)
            MyBase.New
            Me.getSingleDRWPlantResponse = getSingleDRWPlantResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getMunicipality2007", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getMunicipality2007Request
        
        ''' <summary>
        ''' This request has no body members, so the only thing sent is the empty
        ''' getMunicipality2007 wrapper element; the operation takes no input.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getMunicipality2007Response", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getMunicipality2007Response1
        
        ''' <summary>
        ''' Read from the getMunicipality2007Response child. It is Nothing if the reply carries
        ''' none.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public getMunicipality2007Response As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal getMunicipality2007Response As responseAll)
            MyBase.New
            Me.getMunicipality2007Response = getMunicipality2007Response
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWPlantCompanyType", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getDRWPlantCompanyTypeRequest
        
        ''' <summary>
        ''' The plantID Integer is the whole request body. The parameterless constructor sends 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public plantID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal plantID As Integer)
            MyBase.New
            Me.plantID = plantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWPlantCompanyTypeResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getDRWPlantCompanyTypeResponse1
        
        ''' <summary>
        ''' Filled from the getDRWPlantCompanyTypeResponse element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public getDRWPlantCompanyTypeResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal getDRWPlantCompanyTypeResponse As responseAll)
            MyBase.New
            Me.getDRWPlantCompanyTypeResponse = getDRWPlantCompanyTypeResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWPlantIntakePlant", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getDRWPlantIntakePlantRequest
        
        ''' <summary>
        ''' Integer key for getDRWPlantIntakePlant, written even when it is left at its default of
        ''' 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public plantID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal plantID As Integer)
            MyBase.New
            Me.plantID = plantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWPlantIntakePlantResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getDRWPlantIntakePlantResponse1
        
        ''' <summary>
        ''' Reply member named getDRWPlantIntakePlantResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public getDRWPlantIntakePlantResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal getDRWPlantIntakePlantResponse As responseAll)
            MyBase.New
            Me.getDRWPlantIntakePlantResponse = getDRWPlantIntakePlantResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWFirmInMunicipalityByContactTypePw", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getDRWFirmInMunicipalityByContactTypePwRequest
        
        ''' <summary>
        ''' Written first, because of Order 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public municipalityNo As Integer
        
        ''' <summary>
        ''' Written second, because of Order 1. Swapping the two Order values would swap the element
        ''' sequence the service receives.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public contactTypeId As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Arguments are taken in the same order the elements are written: municipalityNo, then
        ''' contactTypeId. Example: New(101, 3) sends municipalityNo 101 followed by contactTypeId
        ''' 3.
        ''' </summary>
        Public Sub New(ByVal municipalityNo As Integer, ByVal contactTypeId As Integer)
            MyBase.New
            Me.municipalityNo = municipalityNo
            Me.contactTypeId = contactTypeId
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWFirmInMunicipalityByContactTypePwResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getDRWFirmInMunicipalityByContactTypePwResponse1
        
        ''' <summary>
        ''' Read from the getDRWFirmInMunicipalityByContactTypePwResponse element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public getDRWFirmInMunicipalityByContactTypePwResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal getDRWFirmInMunicipalityByContactTypePwResponse As responseAll)
            MyBase.New
            Me.getDRWFirmInMunicipalityByContactTypePwResponse = getDRWFirmInMunicipalityByContactTypePwResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWPlantIntakeBor", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getDRWPlantIntakeBorRequest
        
        ''' <summary>
        ''' A boreholeno string. Nothing is sent as nil, and an empty string as an empty element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeno As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeno As String)
            MyBase.New
            Me.boreholeno = boreholeno
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWPlantIntakeBorResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getDRWPlantIntakeBorResponse1
        
        ''' <summary>
        ''' Reply member of getDRWPlantIntakeBor.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public getDRWPlantIntakeBorResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal getDRWPlantIntakeBorResponse As responseAll)
            MyBase.New
            Me.getDRWPlantIntakeBorResponse = getDRWPlantIntakeBorResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getSingleBorehole", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getSingleBoreholeRequest
        
        ''' <summary>
        ''' A boreholeno string, nullable, so Nothing goes out as nil rather than being left out.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeno As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeno As String)
            MyBase.New
            Me.boreholeno = boreholeno
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getSingleBoreholeResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getSingleBoreholeResponse1
        
        ''' <summary>
        ''' The element read is getBoreholeResponse, even though the operation is getSingleBorehole.
        ''' Code reading the result must use this field name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public getBoreholeResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal getBoreholeResponse As responseAll)
            MyBase.New
            Me.getBoreholeResponse = getBoreholeResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getIntakeCatchment", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getIntakeCatchmentRequest
        
        ''' <summary>
        ''' An Integer named intakePlantID; the element takes this name, so it differs from the
        ''' plantID used by the other lookups.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public intakePlantID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal intakePlantID As Integer)
            MyBase.New
            Me.intakePlantID = intakePlantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getIntakeCatchmentResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getIntakeCatchmentResponse1
        
        ''' <summary>
        ''' Filled from getIntakeCatchmentResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public getIntakeCatchmentResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal getIntakeCatchmentResponse As responseAll)
            MyBase.New
            Me.getIntakeCatchmentResponse = getIntakeCatchmentResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="watlevelCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class watlevelCUDRequest
        
        ''' <summary>
        ''' watlevelRequest items are flattened into unqualified sibling elements.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("watlevelRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public watlevelRequest As watlevelRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal watlevelRequest As watlevelRequest())
            MyBase.New
            Me.watlevelRequest = watlevelRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="watlevelCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class watlevelCUDResponse1
        
        ''' <summary>
        ''' Result member of watlevelCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="watlevmpCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class watlevmpCUDRequest
        
        ''' <summary>
        ''' watlevmpRequest elements, one per slot, with nil for Nothing entries.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("watlevmpRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public watlevmpRequest As watlevmpRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal watlevmpRequest As watlevmpRequest())
            MyBase.New
            Me.watlevmpRequest = watlevmpRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="watlevmpCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class watlevmpCUDResponse1
        
        ''' <summary>
        ''' Read from watlevmpCUDResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="watlevroundCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class watlevroundCUDRequest
        
        ''' <summary>
        ''' watlevroundRequest items go out in index order.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("watlevroundRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public watlevroundRequest As watlevroundRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal watlevroundRequest As watlevroundRequest())
            MyBase.New
            Me.watlevroundRequest = watlevroundRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="watlevroundCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class watlevroundCUDResponse1
        
        ''' <summary>
        ''' Reply holder for watlevroundCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="wrrcatchmentCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class wrrcatchmentCUDRequest
        
        ''' <summary>
        ''' wrrcatchmentRequest elements are flattened; Nothing and an empty array send nothing
        ''' inside the wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("wrrcatchmentRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public wrrcatchmentRequest As wrrcatchmentRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal wrrcatchmentRequest As wrrcatchmentRequest())
            MyBase.New
            Me.wrrcatchmentRequest = wrrcatchmentRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="wrrcatchmentCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class wrrcatchmentCUDResponse1
        
        ''' <summary>
        ''' Filled from wrrcatchmentCUDResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="wrrexportCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class wrrexportCUDRequest
        
        ''' <summary>
        ''' wrrexportRequest items are written as siblings under wrrexportCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("wrrexportRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public wrrexportRequest As wrrexportRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal wrrexportRequest As wrrexportRequest())
            MyBase.New
            Me.wrrexportRequest = wrrexportRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="wrrexportCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class wrrexportCUDResponse1
        
        ''' <summary>
        ''' Result member of wrrexportCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="select", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class selectRequest
        
        ''' <summary>
        ''' The sql text is sent as a single nullable string. Nothing goes out as a nil sql element,
        ''' which is distinct from an empty string.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public sql As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the sql text that is passed through to the service as written.
        ''' </summary>
        Public Sub New(ByVal sql As String)
            MyBase.New
            Me.sql = sql
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="selectResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class selectResponse1
        
        ''' <summary>
        ''' The field is bracketed because return is a Visual Basic keyword. The element read from
        ''' the reply is named return, and its type is selectResult rather than responseAll.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As selectResult
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The bracketed parameter name lets the keyword be used as an identifier here.
        ''' </summary>
        Public Sub New(ByVal [return] As selectResult)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="samplesiteCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class samplesiteCUDRequest
        
        ''' <summary>
        ''' samplesiteRequest items are flattened into unqualified elements.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("samplesiteRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public samplesiteRequest As samplesiteRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal samplesiteRequest As samplesiteRequest())
            MyBase.New
            Me.samplesiteRequest = samplesiteRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="samplesiteCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class samplesiteCUDResponse1
        
        ''' <summary>
        ''' Reply member of samplesiteCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="renaborhCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class renaborhCUDRequest
        
        ''' <summary>
        ''' renaborhRequest elements repeat in array order.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("renaborhRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public renaborhRequest As renaborhRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal renaborhRequest As renaborhRequest())
            MyBase.New
            Me.renaborhRequest = renaborhRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="renaborhCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class renaborhCUDResponse1
        
        ''' <summary>
        ''' Filled from renaborhCUDResponse. It is Nothing if the child is absent.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="poisoilsampleCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class poisoilsampleCUDRequest
        
        ''' <summary>
        ''' poisoilsampleRequest items, with nil for Nothing entries.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("poisoilsampleRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public poisoilsampleRequest As poisoilsampleRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal poisoilsampleRequest As poisoilsampleRequest())
            MyBase.New
            Me.poisoilsampleRequest = poisoilsampleRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="poisoilsampleCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class poisoilsampleCUDResponse1
        
        ''' <summary>
        ''' Result for poisoilsampleCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="recoveryCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class recoveryCUDRequest
        
        ''' <summary>
        ''' recoveryRequest elements are written as siblings with no namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("recoveryRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public recoveryRequest As recoveryRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal recoveryRequest As recoveryRequest())
            MyBase.New
            Me.recoveryRequest = recoveryRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="recoveryCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class recoveryCUDResponse1
        
        ''' <summary>
        ''' Read from recoveryCUDResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="pumpingCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class pumpingCUDRequest
        
        ''' <summary>
        ''' pumpingRequest items are flattened under the pumpingCUD wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("pumpingRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public pumpingRequest As pumpingRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal pumpingRequest As pumpingRequest())
            MyBase.New
            Me.pumpingRequest = pumpingRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="pumpingCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class pumpingCUDResponse1
        
        ''' <summary>
        ''' Reply holder for pumpingCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="pltairsampleCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class pltairsampleCUDRequest
        
        ''' <summary>
        ''' pltairsampleRequest elements, one per array item.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("pltairsampleRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public pltairsampleRequest As pltairsampleRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal pltairsampleRequest As pltairsampleRequest())
            MyBase.New
            Me.pltairsampleRequest = pltairsampleRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="pltairsampleCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class pltairsampleCUDResponse1
        
        ''' <summary>
        ''' Result member of pltairsampleCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="plantdocCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class plantdocCUDRequest
        
        ''' <summary>
        ''' plantdocRequest items go out in index order.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("plantdocRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public plantdocRequest As plantdocRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal plantdocRequest As plantdocRequest())
            MyBase.New
            Me.plantdocRequest = plantdocRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="plantdocCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class plantdocCUDResponse1
        
        ''' <summary>
        ''' Filled from plantdocCUDResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="screenCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class screenCUDRequest
        
        ''' <summary>
        ''' screenRequest items are flattened; an empty array sends an empty wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("screenRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public screenRequest As screenRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal screenRequest As screenRequest())
            MyBase.New
            Me.screenRequest = screenRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="screenCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class screenCUDResponse1
        
        ''' <summary>
        ''' Reply member of screenCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="poiairsampleCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class poiairsampleCUDRequest
        
        ''' <summary>
        ''' poiairsampleRequest elements, with nil kept for Nothing entries.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("poiairsampleRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public poiairsampleRequest As poiairsampleRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal poiairsampleRequest As poiairsampleRequest())
            MyBase.New
            Me.poiairsampleRequest = poiairsampleRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="poiairsampleCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class poiairsampleCUDResponse1
        
        ''' <summary>
        ''' Read from poiairsampleCUDResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="pltchemsampleCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class pltchemsampleCUDRequest
        
        ''' <summary>
        ''' pltchemsampleRequest items are written as unqualified siblings.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("pltchemsampleRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public pltchemsampleRequest As pltchemsampleRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal pltchemsampleRequest As pltchemsampleRequest())
            MyBase.New
            Me.pltchemsampleRequest = pltchemsampleRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="pltchemsampleCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class pltchemsampleCUDResponse1
        
        ''' <summary>
        ''' Result for pltchemsampleCUD. Check it for Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="projectphaseCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class projectphaseCUDRequest
        
        ''' <summary>
        ''' projectphaseRequest elements repeat, one per slot.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("projectphaseRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public projectphaseRequest As projectphaseRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal projectphaseRequest As projectphaseRequest())
            MyBase.New
            Me.projectphaseRequest = projectphaseRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="projectphaseCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class projectphaseCUDResponse1
        
        ''' <summary>
        ''' Filled from projectphaseCUDResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="drwplantCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class drwplantCUDRequest
        
        ''' <summary>
        ''' drwplantRequest items are flattened in array order.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("drwplantRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public drwplantRequest As drwplantRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal drwplantRequest As drwplantRequest())
            MyBase.New
            Me.drwplantRequest = drwplantRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="drwplantCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class drwplantCUDResponse1
        
        ''' <summary>
        ''' Reply holder for drwplantCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="drilmethCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class drilmethCUDRequest
        
        ''' <summary>
        ''' drilmethRequest elements, with the name fixed by the attribute.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("drilmethRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public drilmethRequest As drilmethRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal drilmethRequest As drilmethRequest())
            MyBase.New
            Me.drilmethRequest = drilmethRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="drilmethCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class drilmethCUDResponse1
        
        ''' <summary>
        ''' Result member of drilmethCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="dispensationCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class dispensationCUDRequest
        
        ''' <summary>
        ''' dispensationRequest items go out as siblings, with nil for Nothing entries.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("dispensationRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public dispensationRequest As dispensationRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal dispensationRequest As dispensationRequest())
            MyBase.New
            Me.dispensationRequest = dispensationRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="dispensationCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class dispensationCUDResponse1
        
        ''' <summary>
        ''' Read from dispensationCUDResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deposenvCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class deposenvCUDRequest
        
        ''' <summary>
        ''' deposenvRequest items are flattened under deposenvCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("deposenvRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public deposenvRequest As deposenvRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal deposenvRequest As deposenvRequest())
            MyBase.New
            Me.deposenvRequest = deposenvRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="deposenvCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class deposenvCUDResponse1
        
        ''' <summary>
        ''' Reply member of deposenvCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="dischargCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class dischargCUDRequest
        
        ''' <summary>
        ''' dischargRequest elements keep the discharg spelling that the service expects.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("dischargRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public dischargRequest As dischargRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal dischargRequest As dischargRequest())
            MyBase.New
            Me.dischargRequest = dischargRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="dischargCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class dischargCUDResponse1
        
        ''' <summary>
        ''' Filled from dischargCUDResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="drwfirmrefCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class drwfirmrefCUDRequest
        
        ''' <summary>
        ''' drwfirmrefRequest items are flattened. This is the body that both drwfirmrefCUD and
        ''' drwfirmrefCUDAsync send.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("drwfirmrefRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public drwfirmrefRequest As drwfirmrefRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal drwfirmrefRequest As drwfirmrefRequest())
            MyBase.New
            Me.drwfirmrefRequest = drwfirmrefRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="drwfirmrefCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class drwfirmrefCUDResponse1
        
        ''' <summary>
        ''' Result member shared by both forms of drwfirmrefCUD.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="wrrsupplyCUD", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class wrrsupplyCUDRequest
        
        ''' <summary>
        ''' wrrsupplyRequest elements, one per array slot.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("wrrsupplyRequest", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public wrrsupplyRequest As wrrsupplyRequest()
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal wrrsupplyRequest As wrrsupplyRequest())
            MyBase.New
            Me.wrrsupplyRequest = wrrsupplyRequest
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="wrrsupplyCUDResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class wrrsupplyCUDResponse1
        
        ''' <summary>
        ''' Read from wrrsupplyCUDResponse. It stays Nothing when the child is missing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public totalResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal totalResponse As responseAll)
            MyBase.New
            Me.totalResponse = totalResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getCasing", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getCasingRequest
        
        ''' <summary>
        ''' A nullable boreholeno string; Nothing goes out as nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeno As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeno As String)
            MyBase.New
            Me.boreholeno = boreholeno
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getCasingResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getCasingResponse1
        
        ''' <summary>
        ''' Reply member named getCasingResponse, after this field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public getCasingResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal getCasingResponse As responseAll)
            MyBase.New
            Me.getCasingResponse = getCasingResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getCatchPerms", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getCatchPermsRequest
        
        ''' <summary>
        ''' An Integer plantID, always written; it is 0 if left unset.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public plantID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal plantID As Integer)
            MyBase.New
            Me.plantID = plantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getCatchPermsResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getCatchPermsResponse1
        
        ''' <summary>
        ''' Filled from the getCatchPermsResponse element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public getCatchPermsResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal getCatchPermsResponse As responseAll)
            MyBase.New
            Me.getCatchPermsResponse = getCatchPermsResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWFirmRef", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getDRWFirmRefRequest
        
        ''' <summary>
        ''' An Integer key for getDRWFirmRef; the parameterless constructor leaves it at 0.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public plantID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal plantID As Integer)
            MyBase.New
            Me.plantID = plantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWFirmRefResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getDRWFirmRefResponse1
        
        ''' <summary>
        ''' Reply member named getDRWFirmRefResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public getDRWFirmRefResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal getDRWFirmRefResponse As responseAll)
            MyBase.New
            Me.getDRWFirmRefResponse = getDRWFirmRefResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWRRExport", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getWRRExportRequest
        
        ''' <summary>
        ''' plantID for getWRRExport; there is no way to leave it out of the message.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public plantID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal plantID As Integer)
            MyBase.New
            Me.plantID = plantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWRRExportResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getWRRExportResponse1
        
        ''' <summary>
        ''' Read from getWRRExportResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public getWRRExportResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal getWRRExportResponse As responseAll)
            MyBase.New
            Me.getWRRExportResponse = getWRRExportResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWRRSupply", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getWRRSupplyRequest
        
        ''' <summary>
        ''' plantID for getWRRSupply, sent as 0 unless it is assigned.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public plantID As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal plantID As Integer)
            MyBase.New
            Me.plantID = plantID
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWRRSupplyResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getWRRSupplyResponse1
        
        ''' <summary>
        ''' Reply member named getWRRSupplyResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public getWRRSupplyResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal getWRRSupplyResponse As responseAll)
            MyBase.New
            Me.getWRRSupplyResponse = getWRRSupplyResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getBoreCatchCond", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getBoreCatchCondRequest
        
        ''' <summary>
        ''' A nullable boreholeno string for getBoreCatchCond.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeno As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeno As String)
            MyBase.New
            Me.boreholeno = boreholeno
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getBoreCatchCondResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getBoreCatchCondResponse1
        
        ''' <summary>
        ''' Filled from getBoreCatchCondResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public getBoreCatchCondResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal getBoreCatchCondResponse As responseAll)
            MyBase.New
            Me.getBoreCatchCondResponse = getBoreCatchCondResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWatlevel", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getWatlevelRequest
        
        ''' <summary>
        ''' A boreholeno string for getWatlevel; Nothing is sent as nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public boreholeno As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal boreholeno As String)
            MyBase.New
            Me.boreholeno = boreholeno
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="getWatlevelResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class getWatlevelResponse1
        
        ''' <summary>
        ''' Reply member named getWatlevelResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public getWatlevelResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal getWatlevelResponse As responseAll)
            MyBase.New
            Me.getWatlevelResponse = getWatlevelResponse
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="userPriviledges", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class userPriviledgesRequest
        
        ''' <summary>
        ''' No body members, so the message is just the empty userPriviledges wrapper.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="userPriviledgesResponse", WrapperNamespace:="http://ws.pcjupiterxl/", IsWrapped:=true)>  _
    Partial Public Class userPriviledgesResponse1
        
        ''' <summary>
        ''' Read from the userPriviledgesResponse element, keeping the service's spelling. It is
        ''' Nothing if the reply lacks it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://ws.pcjupiterxl/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public userPriviledgesResponse As responseAll
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal userPriviledgesResponse As responseAll)
            MyBase.New
            Me.userPriviledgesResponse = userPriviledgesResponse
        End Sub
    End Class
End Namespace
Namespace PCJupiterXLProd
    
    ''' <summary>
    ''' Joins the service contract with IClientChannel, so a ChannelFactory built on this type
    ''' returns one object that can make every call above and can also be opened, closed or aborted
    ''' as a channel.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Interface PCJupiterXLChannel
        Inherits PCJupiterXL, System.ServiceModel.IClientChannel
    End Interface
End Namespace
