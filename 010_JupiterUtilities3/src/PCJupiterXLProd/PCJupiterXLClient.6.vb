Option Strict Off
Option Explicit On

Imports System
Imports System.ServiceModel
Imports System.Threading.Tasks
Imports System.Xml.Serialization


Namespace PCJupiterXLProd
    
    Partial Public Class PCJupiterXLClient
        Inherits System.ServiceModel.ClientBase(Of JupiterUtilities3.PCJupiterXLProd.PCJupiterXL)
        Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL


        ''' <summary>
        ''' Unlike the blocking wrappers, the async ones do not unwrap the reply. The task yields
        ''' the whole poiwatersampleCUDResponse1, and callers read totalResponse from it themselves.
        ''' </summary>
        Public Function poiwatersampleCUDAsync(ByVal poiwatersampleRequest() As poiwatersampleRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.poiwatersampleCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.poiwatersampleCUDRequest = New JupiterUtilities3.PCJupiterXLProd.poiwatersampleCUDRequest
            ' The caller's array is stored by reference, not copied. Keep it unchanged until the
            ' task completes.
            inValue.poiwatersampleRequest = poiwatersampleRequest
            ' The cast routes the call through the PCJupiterXL interface, which lands in
            ' PCJupiterXLProd_PCJupiterXL_poiwatersampleCUDAsync and from there reaches the
            ' channel. A call by name on Me would instead resolve against this class's own public
            ' overloads.
            Return CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).poiwatersampleCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This explicit interface implementation is kept out of IntelliSense by EditorBrowsable
        ''' Advanced. It takes and returns the message-contract wrappers, while the public overloads
        ''' take the bare array.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_poiwatersampledocCUD(ByVal request As JupiterUtilities3.PCJupiterXLProd.poiwatersampledocCUDRequest) As JupiterUtilities3.PCJupiterXLProd.poiwatersampledocCUDResponse1 Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.poiwatersampledocCUD
            ' Channel comes from ClientBase. Nothing here catches exceptions, so any fault or
            ' communication exception reaches the caller unchanged. After a communication failure
            ' the client is faulted and must be replaced, not reused.
            Return MyBase.Channel.poiwatersampledocCUD(request)
        End Function
        
        ''' <summary>
        ''' This is the blocking form: it wraps the array, calls the operation, and returns only the
        ''' reply's totalResponse.
        ''' </summary>
        Public Function poiwatersampledocCUD(ByVal poiwatersampledocRequest() As poiwatersampledocRequest) As JupiterUtilities3.PCJupiterXLProd.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.poiwatersampledocCUDRequest = New JupiterUtilities3.PCJupiterXLProd.poiwatersampledocCUDRequest
            inValue.poiwatersampledocRequest = poiwatersampledocRequest
            ' This goes through the interface cast for the same reason as in
            ' poiwatersampleCUDAsync.
            Dim retVal As JupiterUtilities3.PCJupiterXLProd.poiwatersampledocCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).poiwatersampledocCUD(inValue)
            ' If the channel returns Nothing, this member access throws NullReferenceException
            ' rather than returning Nothing.
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_poiwatersampledocCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLProd.poiwatersampledocCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.poiwatersampledocCUDResponse1) Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.poiwatersampledocCUDAsync
            ' The wrapper is forwarded unchanged. The task faults with any exception the channel
            ' raises.
            Return MyBase.Channel.poiwatersampledocCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The task yields poiwatersampledocCUDResponse1, and the caller reads totalResponse from
        ''' it. The array is stored by reference, so keep it unchanged until the task completes.
        ''' </summary>
        Public Function poiwatersampledocCUDAsync(ByVal poiwatersampledocRequest() As poiwatersampledocRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.poiwatersampledocCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.poiwatersampledocCUDRequest = New JupiterUtilities3.PCJupiterXLProd.poiwatersampledocCUDRequest
            inValue.poiwatersampledocRequest = poiwatersampledocRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).poiwatersampledocCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This explicit implementation for remarks forwards the wrapper to the channel untouched.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_poiwatersampleremarkCUD(ByVal request As JupiterUtilities3.PCJupiterXLProd.poiwatersampleremarkCUDRequest) As JupiterUtilities3.PCJupiterXLProd.poiwatersampleremarkCUDResponse1 Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.poiwatersampleremarkCUD
            Return MyBase.Channel.poiwatersampleremarkCUD(request)
        End Function
        
        ''' <summary>
        ''' This wraps the remark array and returns only totalResponse. Channel exceptions propagate
        ''' to the caller.
        ''' </summary>
        Public Function poiwatersampleremarkCUD(ByVal poiwatersampleremarkRequest() As poiwatersampleremarkRequest) As JupiterUtilities3.PCJupiterXLProd.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.poiwatersampleremarkCUDRequest = New JupiterUtilities3.PCJupiterXLProd.poiwatersampleremarkCUDRequest
            inValue.poiwatersampleremarkRequest = poiwatersampleremarkRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLProd.poiwatersampleremarkCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).poiwatersampleremarkCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_poiwatersampleremarkCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLProd.poiwatersampleremarkCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.poiwatersampleremarkCUDResponse1) Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.poiwatersampleremarkCUDAsync
            Return MyBase.Channel.poiwatersampleremarkCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The task yields the full poiwatersampleremarkCUDResponse1, not responseAll.
        ''' </summary>
        Public Function poiwatersampleremarkCUDAsync(ByVal poiwatersampleremarkRequest() As poiwatersampleremarkRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.poiwatersampleremarkCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.poiwatersampleremarkCUDRequest = New JupiterUtilities3.PCJupiterXLProd.poiwatersampleremarkCUDRequest
            inValue.poiwatersampleremarkRequest = poiwatersampleremarkRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).poiwatersampleremarkCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This explicit implementation for substance frequency forwards the wrapper to the channel
        ''' as is.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_substancefrequencyCUD(ByVal request As JupiterUtilities3.PCJupiterXLProd.substancefrequencyCUDRequest) As JupiterUtilities3.PCJupiterXLProd.substancefrequencyCUDResponse1 Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.substancefrequencyCUD
            Return MyBase.Channel.substancefrequencyCUD(request)
        End Function
        
        ''' <summary>
        ''' This wraps the array and returns only totalResponse. A Nothing reply from the channel
        ''' makes the member access throw.
        ''' </summary>
        Public Function substancefrequencyCUD(ByVal substancefrequencyRequest() As substancefrequencyRequest) As JupiterUtilities3.PCJupiterXLProd.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.substancefrequencyCUDRequest = New JupiterUtilities3.PCJupiterXLProd.substancefrequencyCUDRequest
            inValue.substancefrequencyRequest = substancefrequencyRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLProd.substancefrequencyCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).substancefrequencyCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_substancefrequencyCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLProd.substancefrequencyCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.substancefrequencyCUDResponse1) Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.substancefrequencyCUDAsync
            Return MyBase.Channel.substancefrequencyCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The task yields substancefrequencyCUDResponse1, and callers unwrap totalResponse.
        ''' </summary>
        Public Function substancefrequencyCUDAsync(ByVal substancefrequencyRequest() As substancefrequencyRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.substancefrequencyCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.substancefrequencyCUDRequest = New JupiterUtilities3.PCJupiterXLProd.substancefrequencyCUDRequest
            inValue.substancefrequencyRequest = substancefrequencyRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).substancefrequencyCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This explicit implementation for treatment plants forwards the wrapper to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_treatmentplantCUD(ByVal request As JupiterUtilities3.PCJupiterXLProd.treatmentplantCUDRequest) As JupiterUtilities3.PCJupiterXLProd.treatmentplantCUDResponse1 Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.treatmentplantCUD
            Return MyBase.Channel.treatmentplantCUD(request)
        End Function
        
        ''' <summary>
        ''' Every element of the array travels in one request, and one totalResponse comes back for
        ''' the whole batch.
        ''' </summary>
        Public Function treatmentplantCUD(ByVal treatmentplantRequest() As treatmentplantRequest) As JupiterUtilities3.PCJupiterXLProd.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.treatmentplantCUDRequest = New JupiterUtilities3.PCJupiterXLProd.treatmentplantCUDRequest
            inValue.treatmentplantRequest = treatmentplantRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLProd.treatmentplantCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).treatmentplantCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_treatmentplantCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLProd.treatmentplantCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.treatmentplantCUDResponse1) Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.treatmentplantCUDAsync
            Return MyBase.Channel.treatmentplantCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The task yields treatmentplantCUDResponse1. The array is stored by reference, so leave
        ''' it unchanged until the task completes.
        ''' </summary>
        Public Function treatmentplantCUDAsync(ByVal treatmentplantRequest() As treatmentplantRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.treatmentplantCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.treatmentplantCUDRequest = New JupiterUtilities3.PCJupiterXLProd.treatmentplantCUDRequest
            inValue.treatmentplantRequest = treatmentplantRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).treatmentplantCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This explicit implementation forwards the plant lookup wrapper to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getSingleDRWPlant(ByVal request As JupiterUtilities3.PCJupiterXLProd.getSingleDRWPlantRequest) As JupiterUtilities3.PCJupiterXLProd.getSingleDRWPlantResponse1 Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.getSingleDRWPlant
            Return MyBase.Channel.getSingleDRWPlant(request)
        End Function
        
        ''' <summary>
        ''' plantID is sent as given. There is no range check here, so zero or negative IDs reach
        ''' the service. Only getSingleDRWPlantResponse is returned.
        ''' </summary>
        Public Function getSingleDRWPlant(ByVal plantID As Integer) As JupiterUtilities3.PCJupiterXLProd.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.getSingleDRWPlantRequest = New JupiterUtilities3.PCJupiterXLProd.getSingleDRWPlantRequest
            inValue.plantID = plantID
            Dim retVal As JupiterUtilities3.PCJupiterXLProd.getSingleDRWPlantResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).getSingleDRWPlant(inValue)
            Return retVal.getSingleDRWPlantResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getSingleDRWPlantAsync(ByVal request As JupiterUtilities3.PCJupiterXLProd.getSingleDRWPlantRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.getSingleDRWPlantResponse1) Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.getSingleDRWPlantAsync
            Return MyBase.Channel.getSingleDRWPlantAsync(request)
        End Function
        
        ''' <summary>
        ''' The task yields the full getSingleDRWPlantResponse1, and callers read
        ''' getSingleDRWPlantResponse from it.
        ''' </summary>
        Public Function getSingleDRWPlantAsync(ByVal plantID As Integer) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.getSingleDRWPlantResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.getSingleDRWPlantRequest = New JupiterUtilities3.PCJupiterXLProd.getSingleDRWPlantRequest
            inValue.plantID = plantID
            Return CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).getSingleDRWPlantAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This implements the interface operation under its own name, unlike the
        ''' PCJupiterXLProd_PCJupiterXL_ methods. It is therefore public and shares its name with
        ''' the parameterless overload below. Only the parameter lists tell the two apart, so a call
        ''' with one argument, even Nothing, binds here and sends that wrapper as given.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getMunicipality2007(ByVal request As JupiterUtilities3.PCJupiterXLProd.getMunicipality2007Request) As JupiterUtilities3.PCJupiterXLProd.getMunicipality2007Response1 Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.getMunicipality2007
            Return MyBase.Channel.getMunicipality2007(request)
        End Function
        
        ''' <summary>
        ''' The operation takes no inputs, so the wrapper is sent empty. Unlike the overload above,
        ''' this one unwraps the reply and returns only getMunicipality2007Response.
        ''' </summary>
        Public Function getMunicipality2007() As JupiterUtilities3.PCJupiterXLProd.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.getMunicipality2007Request = New JupiterUtilities3.PCJupiterXLProd.getMunicipality2007Request
            Dim retVal As JupiterUtilities3.PCJupiterXLProd.getMunicipality2007Response1 = CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).getMunicipality2007(inValue)
            Return retVal.getMunicipality2007Response
        End Function
        
        ''' <summary>
        ''' This is a same-name overload of the parameterless async method below. As with the
        ''' blocking pair, only the parameter lists decide which one a call reaches.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getMunicipality2007Async(ByVal request As JupiterUtilities3.PCJupiterXLProd.getMunicipality2007Request) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.getMunicipality2007Response1) Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.getMunicipality2007Async
            Return MyBase.Channel.getMunicipality2007Async(request)
        End Function
        
        ''' <summary>
        ''' This returns the whole reply wrapper, not responseAll. Callers read
        ''' getMunicipality2007Response from the task result themselves.
        ''' </summary>
        Public Function getMunicipality2007Async() As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.getMunicipality2007Response1)
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.getMunicipality2007Request = New JupiterUtilities3.PCJupiterXLProd.getMunicipality2007Request
            Return CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).getMunicipality2007Async(inValue)
        End Function
        
        ''' <summary>
        ''' This explicit implementation forwards the company-type lookup wrapper to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getDRWPlantCompanyType(ByVal request As JupiterUtilities3.PCJupiterXLProd.getDRWPlantCompanyTypeRequest) As JupiterUtilities3.PCJupiterXLProd.getDRWPlantCompanyTypeResponse1 Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.getDRWPlantCompanyType
            Return MyBase.Channel.getDRWPlantCompanyType(request)
        End Function
        
        ''' <summary>
        ''' plantID is sent unchecked. The reply field returned is getDRWPlantCompanyTypeResponse.
        ''' </summary>
        Public Function getDRWPlantCompanyType(ByVal plantID As Integer) As JupiterUtilities3.PCJupiterXLProd.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.getDRWPlantCompanyTypeRequest = New JupiterUtilities3.PCJupiterXLProd.getDRWPlantCompanyTypeRequest
            inValue.plantID = plantID
            Dim retVal As JupiterUtilities3.PCJupiterXLProd.getDRWPlantCompanyTypeResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).getDRWPlantCompanyType(inValue)
            Return retVal.getDRWPlantCompanyTypeResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getDRWPlantCompanyTypeAsync(ByVal request As JupiterUtilities3.PCJupiterXLProd.getDRWPlantCompanyTypeRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.getDRWPlantCompanyTypeResponse1) Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.getDRWPlantCompanyTypeAsync
            Return MyBase.Channel.getDRWPlantCompanyTypeAsync(request)
        End Function
        
        ''' <summary>
        ''' The task yields the reply wrapper, not the unwrapped responseAll.
        ''' </summary>
        Public Function getDRWPlantCompanyTypeAsync(ByVal plantID As Integer) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.getDRWPlantCompanyTypeResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.getDRWPlantCompanyTypeRequest = New JupiterUtilities3.PCJupiterXLProd.getDRWPlantCompanyTypeRequest
            inValue.plantID = plantID
            Return CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).getDRWPlantCompanyTypeAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This explicit implementation forwards the intake-plant lookup wrapper to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getDRWPlantIntakePlant(ByVal request As JupiterUtilities3.PCJupiterXLProd.getDRWPlantIntakePlantRequest) As JupiterUtilities3.PCJupiterXLProd.getDRWPlantIntakePlantResponse1 Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.getDRWPlantIntakePlant
            Return MyBase.Channel.getDRWPlantIntakePlant(request)
        End Function
        
        ''' <summary>
        ''' plantID is sent unchecked, and getDRWPlantIntakePlantResponse is returned.
        ''' </summary>
        Public Function getDRWPlantIntakePlant(ByVal plantID As Integer) As JupiterUtilities3.PCJupiterXLProd.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.getDRWPlantIntakePlantRequest = New JupiterUtilities3.PCJupiterXLProd.getDRWPlantIntakePlantRequest
            inValue.plantID = plantID
            Dim retVal As JupiterUtilities3.PCJupiterXLProd.getDRWPlantIntakePlantResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).getDRWPlantIntakePlant(inValue)
            Return retVal.getDRWPlantIntakePlantResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getDRWPlantIntakePlantAsync(ByVal request As JupiterUtilities3.PCJupiterXLProd.getDRWPlantIntakePlantRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.getDRWPlantIntakePlantResponse1) Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.getDRWPlantIntakePlantAsync
            Return MyBase.Channel.getDRWPlantIntakePlantAsync(request)
        End Function
        
        ''' <summary>
        ''' The task yields getDRWPlantIntakePlantResponse1, and the caller unwraps it.
        ''' </summary>
        Public Function getDRWPlantIntakePlantAsync(ByVal plantID As Integer) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.getDRWPlantIntakePlantResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.getDRWPlantIntakePlantRequest = New JupiterUtilities3.PCJupiterXLProd.getDRWPlantIntakePlantRequest
            inValue.plantID = plantID
            Return CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).getDRWPlantIntakePlantAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Like getMunicipality2007, this implements the interface under the operation's own name.
        ''' It overloads the two-integer version below instead of being hidden behind a prefixed
        ''' name.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getDRWFirmInMunicipalityByContactTypePw(ByVal request As JupiterUtilities3.PCJupiterXLProd.getDRWFirmInMunicipalityByContactTypePwRequest) As JupiterUtilities3.PCJupiterXLProd.getDRWFirmInMunicipalityByContactTypePwResponse1 Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.getDRWFirmInMunicipalityByContactTypePw
            Return MyBase.Channel.getDRWFirmInMunicipalityByContactTypePw(request)
        End Function
        
        ''' <summary>
        ''' municipalityNo comes first and contactTypeId second. Both are Integer, so swapped
        ''' arguments still compile and are sent swapped.
        ''' </summary>
        Public Function getDRWFirmInMunicipalityByContactTypePw(ByVal municipalityNo As Integer, ByVal contactTypeId As Integer) As JupiterUtilities3.PCJupiterXLProd.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.getDRWFirmInMunicipalityByContactTypePwRequest = New JupiterUtilities3.PCJupiterXLProd.getDRWFirmInMunicipalityByContactTypePwRequest
            inValue.municipalityNo = municipalityNo
            inValue.contactTypeId = contactTypeId
            Dim retVal As JupiterUtilities3.PCJupiterXLProd.getDRWFirmInMunicipalityByContactTypePwResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).getDRWFirmInMunicipalityByContactTypePw(inValue)
            Return retVal.getDRWFirmInMunicipalityByContactTypePwResponse
        End Function
        
        ''' <summary>
        ''' This is a same-name overload of the two-integer async method below. Calls are resolved
        ''' by parameter list alone.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getDRWFirmInMunicipalityByContactTypePwAsync(ByVal request As JupiterUtilities3.PCJupiterXLProd.getDRWFirmInMunicipalityByContactTypePwRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.getDRWFirmInMunicipalityByContactTypePwResponse1) Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.getDRWFirmInMunicipalityByContactTypePwAsync
            Return MyBase.Channel.getDRWFirmInMunicipalityByContactTypePwAsync(request)
        End Function
        
        ''' <summary>
        ''' The argument order is the same as in the blocking version. The task yields the reply
        ''' wrapper, and callers must read getDRWFirmInMunicipalityByContactTypePwResponse from it.
        ''' </summary>
        Public Function getDRWFirmInMunicipalityByContactTypePwAsync(ByVal municipalityNo As Integer, ByVal contactTypeId As Integer) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.getDRWFirmInMunicipalityByContactTypePwResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.getDRWFirmInMunicipalityByContactTypePwRequest = New JupiterUtilities3.PCJupiterXLProd.getDRWFirmInMunicipalityByContactTypePwRequest
            inValue.municipalityNo = municipalityNo
            inValue.contactTypeId = contactTypeId
            Return CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).getDRWFirmInMunicipalityByContactTypePwAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This explicit implementation forwards the borehole intake lookup wrapper to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getDRWPlantIntakeBor(ByVal request As JupiterUtilities3.PCJupiterXLProd.getDRWPlantIntakeBorRequest) As JupiterUtilities3.PCJupiterXLProd.getDRWPlantIntakeBorResponse1 Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.getDRWPlantIntakeBor
            Return MyBase.Channel.getDRWPlantIntakeBor(request)
        End Function
        
        ''' <summary>
        ''' boreholeno is sent exactly as passed, including Nothing or an empty string. No trimming
        ''' or format check happens here.
        ''' </summary>
        Public Function getDRWPlantIntakeBor(ByVal boreholeno As String) As JupiterUtilities3.PCJupiterXLProd.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.getDRWPlantIntakeBorRequest = New JupiterUtilities3.PCJupiterXLProd.getDRWPlantIntakeBorRequest
            inValue.boreholeno = boreholeno
            Dim retVal As JupiterUtilities3.PCJupiterXLProd.getDRWPlantIntakeBorResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).getDRWPlantIntakeBor(inValue)
            Return retVal.getDRWPlantIntakeBorResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getDRWPlantIntakeBorAsync(ByVal request As JupiterUtilities3.PCJupiterXLProd.getDRWPlantIntakeBorRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.getDRWPlantIntakeBorResponse1) Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.getDRWPlantIntakeBorAsync
            Return MyBase.Channel.getDRWPlantIntakeBorAsync(request)
        End Function
        
        ''' <summary>
        ''' The same unchecked boreholeno is sent. The task yields the whole
        ''' getDRWPlantIntakeBorResponse1.
        ''' </summary>
        Public Function getDRWPlantIntakeBorAsync(ByVal boreholeno As String) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.getDRWPlantIntakeBorResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.getDRWPlantIntakeBorRequest = New JupiterUtilities3.PCJupiterXLProd.getDRWPlantIntakeBorRequest
            inValue.boreholeno = boreholeno
            Return CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).getDRWPlantIntakeBorAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This explicit implementation forwards the single-borehole wrapper to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getSingleBorehole(ByVal request As JupiterUtilities3.PCJupiterXLProd.getSingleBoreholeRequest) As JupiterUtilities3.PCJupiterXLProd.getSingleBoreholeResponse1 Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.getSingleBorehole
            Return MyBase.Channel.getSingleBorehole(request)
        End Function
        
        ''' <summary>
        ''' boreholeno is passed through without trimming or validation.
        ''' </summary>
        Public Function getSingleBorehole(ByVal boreholeno As String) As JupiterUtilities3.PCJupiterXLProd.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.getSingleBoreholeRequest = New JupiterUtilities3.PCJupiterXLProd.getSingleBoreholeRequest
            inValue.boreholeno = boreholeno
            Dim retVal As JupiterUtilities3.PCJupiterXLProd.getSingleBoreholeResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).getSingleBorehole(inValue)
            ' The reply field is getBoreholeResponse, not getSingleBoreholeResponse. Unlike the
            ' other getters, its name does not follow the operation name.
            Return retVal.getBoreholeResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getSingleBoreholeAsync(ByVal request As JupiterUtilities3.PCJupiterXLProd.getSingleBoreholeRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.getSingleBoreholeResponse1) Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.getSingleBoreholeAsync
            Return MyBase.Channel.getSingleBoreholeAsync(request)
        End Function
        
        ''' <summary>
        ''' The task yields getSingleBoreholeResponse1, whose field is getBoreholeResponse.
        ''' </summary>
        Public Function getSingleBoreholeAsync(ByVal boreholeno As String) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.getSingleBoreholeResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.getSingleBoreholeRequest = New JupiterUtilities3.PCJupiterXLProd.getSingleBoreholeRequest
            inValue.boreholeno = boreholeno
            Return CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).getSingleBoreholeAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This explicit implementation forwards the catchment lookup wrapper to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getIntakeCatchment(ByVal request As JupiterUtilities3.PCJupiterXLProd.getIntakeCatchmentRequest) As JupiterUtilities3.PCJupiterXLProd.getIntakeCatchmentResponse1 Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.getIntakeCatchment
            Return MyBase.Channel.getIntakeCatchment(request)
        End Function
        
        ''' <summary>
        ''' The parameter is intakePlantID, not plantID, and it is sent unchecked.
        ''' getIntakeCatchmentResponse is returned.
        ''' </summary>
        Public Function getIntakeCatchment(ByVal intakePlantID As Integer) As JupiterUtilities3.PCJupiterXLProd.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.getIntakeCatchmentRequest = New JupiterUtilities3.PCJupiterXLProd.getIntakeCatchmentRequest
            inValue.intakePlantID = intakePlantID
            Dim retVal As JupiterUtilities3.PCJupiterXLProd.getIntakeCatchmentResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).getIntakeCatchment(inValue)
            Return retVal.getIntakeCatchmentResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_getIntakeCatchmentAsync(ByVal request As JupiterUtilities3.PCJupiterXLProd.getIntakeCatchmentRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.getIntakeCatchmentResponse1) Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.getIntakeCatchmentAsync
            Return MyBase.Channel.getIntakeCatchmentAsync(request)
        End Function
        
        ''' <summary>
        ''' The task yields getIntakeCatchmentResponse1, and callers unwrap it.
        ''' </summary>
        Public Function getIntakeCatchmentAsync(ByVal intakePlantID As Integer) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.getIntakeCatchmentResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.getIntakeCatchmentRequest = New JupiterUtilities3.PCJupiterXLProd.getIntakeCatchmentRequest
            inValue.intakePlantID = intakePlantID
            Return CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).getIntakeCatchmentAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This explicit implementation for water levels forwards the wrapper to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_watlevelCUD(ByVal request As JupiterUtilities3.PCJupiterXLProd.watlevelCUDRequest) As JupiterUtilities3.PCJupiterXLProd.watlevelCUDResponse1 Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.watlevelCUD
            Return MyBase.Channel.watlevelCUD(request)
        End Function
        
        ''' <summary>
        ''' This wraps the water-level array and returns only totalResponse for the whole batch.
        ''' </summary>
        Public Function watlevelCUD(ByVal watlevelRequest() As watlevelRequest) As JupiterUtilities3.PCJupiterXLProd.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.watlevelCUDRequest = New JupiterUtilities3.PCJupiterXLProd.watlevelCUDRequest
            inValue.watlevelRequest = watlevelRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLProd.watlevelCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).watlevelCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_watlevelCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLProd.watlevelCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.watlevelCUDResponse1) Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.watlevelCUDAsync
            Return MyBase.Channel.watlevelCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The task yields watlevelCUDResponse1. The array stays referenced until the task
        ''' completes.
        ''' </summary>
        Public Function watlevelCUDAsync(ByVal watlevelRequest() As watlevelRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.watlevelCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.watlevelCUDRequest = New JupiterUtilities3.PCJupiterXLProd.watlevelCUDRequest
            inValue.watlevelRequest = watlevelRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).watlevelCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This explicit implementation for watlevmp forwards the wrapper to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_watlevmpCUD(ByVal request As JupiterUtilities3.PCJupiterXLProd.watlevmpCUDRequest) As JupiterUtilities3.PCJupiterXLProd.watlevmpCUDResponse1 Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.watlevmpCUD
            Return MyBase.Channel.watlevmpCUD(request)
        End Function
        
        ''' <summary>
        ''' This wraps the watlevmp array and returns only totalResponse.
        ''' </summary>
        Public Function watlevmpCUD(ByVal watlevmpRequest() As watlevmpRequest) As JupiterUtilities3.PCJupiterXLProd.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.watlevmpCUDRequest = New JupiterUtilities3.PCJupiterXLProd.watlevmpCUDRequest
            inValue.watlevmpRequest = watlevmpRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLProd.watlevmpCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).watlevmpCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_watlevmpCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLProd.watlevmpCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.watlevmpCUDResponse1) Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.watlevmpCUDAsync
            Return MyBase.Channel.watlevmpCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The task yields watlevmpCUDResponse1, not responseAll.
        ''' </summary>
        Public Function watlevmpCUDAsync(ByVal watlevmpRequest() As watlevmpRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.watlevmpCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.watlevmpCUDRequest = New JupiterUtilities3.PCJupiterXLProd.watlevmpCUDRequest
            inValue.watlevmpRequest = watlevmpRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).watlevmpCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This explicit implementation for watlevround forwards the wrapper to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_watlevroundCUD(ByVal request As JupiterUtilities3.PCJupiterXLProd.watlevroundCUDRequest) As JupiterUtilities3.PCJupiterXLProd.watlevroundCUDResponse1 Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.watlevroundCUD
            Return MyBase.Channel.watlevroundCUD(request)
        End Function
        
        ''' <summary>
        ''' This wraps the watlevround array and returns only totalResponse.
        ''' </summary>
        Public Function watlevroundCUD(ByVal watlevroundRequest() As watlevroundRequest) As JupiterUtilities3.PCJupiterXLProd.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.watlevroundCUDRequest = New JupiterUtilities3.PCJupiterXLProd.watlevroundCUDRequest
            inValue.watlevroundRequest = watlevroundRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLProd.watlevroundCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).watlevroundCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_watlevroundCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLProd.watlevroundCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.watlevroundCUDResponse1) Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.watlevroundCUDAsync
            Return MyBase.Channel.watlevroundCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The task yields watlevroundCUDResponse1, and callers read totalResponse.
        ''' </summary>
        Public Function watlevroundCUDAsync(ByVal watlevroundRequest() As watlevroundRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.watlevroundCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.watlevroundCUDRequest = New JupiterUtilities3.PCJupiterXLProd.watlevroundCUDRequest
            inValue.watlevroundRequest = watlevroundRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).watlevroundCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This explicit implementation for catchments forwards the wrapper to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_wrrcatchmentCUD(ByVal request As JupiterUtilities3.PCJupiterXLProd.wrrcatchmentCUDRequest) As JupiterUtilities3.PCJupiterXLProd.wrrcatchmentCUDResponse1 Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.wrrcatchmentCUD
            Return MyBase.Channel.wrrcatchmentCUD(request)
        End Function
        
        ''' <summary>
        ''' This wraps the catchment array and returns only totalResponse.
        ''' </summary>
        Public Function wrrcatchmentCUD(ByVal wrrcatchmentRequest() As wrrcatchmentRequest) As JupiterUtilities3.PCJupiterXLProd.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.wrrcatchmentCUDRequest = New JupiterUtilities3.PCJupiterXLProd.wrrcatchmentCUDRequest
            inValue.wrrcatchmentRequest = wrrcatchmentRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLProd.wrrcatchmentCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).wrrcatchmentCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_wrrcatchmentCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLProd.wrrcatchmentCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.wrrcatchmentCUDResponse1) Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.wrrcatchmentCUDAsync
            Return MyBase.Channel.wrrcatchmentCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The task yields wrrcatchmentCUDResponse1. Keep the array unchanged until the task
        ''' completes.
        ''' </summary>
        Public Function wrrcatchmentCUDAsync(ByVal wrrcatchmentRequest() As wrrcatchmentRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLProd.wrrcatchmentCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.wrrcatchmentCUDRequest = New JupiterUtilities3.PCJupiterXLProd.wrrcatchmentCUDRequest
            inValue.wrrcatchmentRequest = wrrcatchmentRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).wrrcatchmentCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' This explicit implementation for wrrexport forwards the wrapper to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_wrrexportCUD(ByVal request As JupiterUtilities3.PCJupiterXLProd.wrrexportCUDRequest) As JupiterUtilities3.PCJupiterXLProd.wrrexportCUDResponse1 Implements JupiterUtilities3.PCJupiterXLProd.PCJupiterXL.wrrexportCUD
            Return MyBase.Channel.wrrexportCUD(request)
        End Function
        
        ''' <summary>
        ''' Like the other batch operations, this returns only totalResponse. Exceptions from the
        ''' channel propagate unchanged.
        ''' </summary>
        Public Function wrrexportCUD(ByVal wrrexportRequest() As wrrexportRequest) As JupiterUtilities3.PCJupiterXLProd.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLProd.wrrexportCUDRequest = New JupiterUtilities3.PCJupiterXLProd.wrrexportCUDRequest
            inValue.wrrexportRequest = wrrexportRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLProd.wrrexportCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLProd.PCJupiterXL).wrrexportCUD(inValue)
            Return retVal.totalResponse
        End Function
        
    End Class
    
End Namespace
