Imports JupiterUtilities3.PCJupiterXLTest
Imports System.ServiceModel

Namespace PCJupiterXLTest
Partial Public Class PCJupiterXLClient
    Inherits System.ServiceModel.ClientBase(Of JupiterUtilities3.PCJupiterXLTest.PCJupiterXL)
    Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL

    ''' <summary>
    ''' PCJupiterXLClient exposes each service operation in two forms. Methods with the
    ''' PCJupiterXLTest_PCJupiterXL_ prefix implement the PCJupiterXL interface and pass the full
    ''' request message straight to Me.Channel. The plain-named overloads build that message from
    ''' bare arguments and return either an unwrapped result or the whole response task.
    ''' EditorBrowsableState.Advanced hides the prefixed methods from default IntelliSense, so
    ''' callers see the simpler overloads first.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_substancefrequencyCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.substancefrequencyCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.substancefrequencyCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.substancefrequencyCUDAsync
        Return Me.Channel.substancefrequencyCUDAsync(request)
    End Function

    ''' <summary>
    ''' The bare array is wrapped in a new request message and assigned as is. No check for Nothing
    ''' or an empty array is made on the client side.
    ''' </summary>
    Public Function substancefrequencyCUDAsync(ByVal substancefrequencyRequest() As JupiterUtilities3.PCJupiterXLTest.substancefrequencyRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.substancefrequencyCUDResponse1)
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.substancefrequencyCUDRequest = New JupiterUtilities3.PCJupiterXLTest.substancefrequencyCUDRequest()
        inValue.substancefrequencyRequest = substancefrequencyRequest
        ' The cast to PCJupiterXL is required. The request-typed method is a class member only
        ' under its prefixed name, so calling substancefrequencyCUDAsync on Me would resolve to
        ' this array overload again. Going through the interface reaches the implementation above,
        ' which then calls the channel.
        Return CType(Me, PCJupiterXL).substancefrequencyCUDAsync(inValue)
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_treatmentplantCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.treatmentplantCUDRequest) As JupiterUtilities3.PCJupiterXLTest.treatmentplantCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.treatmentplantCUD
        Return Me.Channel.treatmentplantCUD(request)
    End Function

    Public Function treatmentplantCUD(ByVal treatmentplantRequest() As JupiterUtilities3.PCJupiterXLTest.treatmentplantRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.treatmentplantCUDRequest = New JupiterUtilities3.PCJupiterXLTest.treatmentplantCUDRequest()
        inValue.treatmentplantRequest = treatmentplantRequest
        Dim retVal As JupiterUtilities3.PCJupiterXLTest.treatmentplantCUDResponse1 = CType(Me, PCJupiterXL).treatmentplantCUD(inValue)
        ' This sync wrapper unwraps the response and returns only totalResponse. The async
        ' counterpart below returns the whole treatmentplantCUDResponse1, so its callers must read
        ' totalResponse themselves.
        Return retVal.totalResponse
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_treatmentplantCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.treatmentplantCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.treatmentplantCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.treatmentplantCUDAsync
        Return Me.Channel.treatmentplantCUDAsync(request)
    End Function

    ''' <summary>
    ''' The task completes with the full response message, not with responseAll, unlike the sync
    ''' overload above.
    ''' </summary>
    Public Function treatmentplantCUDAsync(ByVal treatmentplantRequest() As JupiterUtilities3.PCJupiterXLTest.treatmentplantRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.treatmentplantCUDResponse1)
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.treatmentplantCUDRequest = New JupiterUtilities3.PCJupiterXLTest.treatmentplantCUDRequest()
        inValue.treatmentplantRequest = treatmentplantRequest
        Return CType(Me, PCJupiterXL).treatmentplantCUDAsync(inValue)
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_getSingleDRWPlant(ByVal request As JupiterUtilities3.PCJupiterXLTest.getSingleDRWPlantRequest) As JupiterUtilities3.PCJupiterXLTest.getSingleDRWPlantResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getSingleDRWPlant
        Return Me.Channel.getSingleDRWPlant(request)
    End Function

    ''' <summary>
    ''' plantID goes into the request unchanged. No range check is made here, so zero or negative
    ''' IDs reach the service as given.
    ''' </summary>
    Public Function getSingleDRWPlant(ByVal plantID As Integer) As JupiterUtilities3.PCJupiterXLTest.responseAll
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.getSingleDRWPlantRequest = New JupiterUtilities3.PCJupiterXLTest.getSingleDRWPlantRequest()
        inValue.plantID = plantID
        Dim retVal As JupiterUtilities3.PCJupiterXLTest.getSingleDRWPlantResponse1 = CType(Me, PCJupiterXL).getSingleDRWPlant(inValue)
        ' Each response message names its result property differently. Here it is
        ' getSingleDRWPlantResponse. A wrapper copied for another operation must use that response
        ' type's own member.
        Return retVal.getSingleDRWPlantResponse
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_getSingleDRWPlantAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.getSingleDRWPlantRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getSingleDRWPlantResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getSingleDRWPlantAsync
        Return Me.Channel.getSingleDRWPlantAsync(request)
    End Function

    Public Function getSingleDRWPlantAsync(ByVal plantID As Integer) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getSingleDRWPlantResponse1)
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.getSingleDRWPlantRequest = New JupiterUtilities3.PCJupiterXLTest.getSingleDRWPlantRequest()
        inValue.plantID = plantID
        Return CType(Me, PCJupiterXL).getSingleDRWPlantAsync(inValue)
    End Function

    ''' <summary>
    ''' Unlike the other operations, this interface method keeps its plain name getMunicipality2007.
    ''' The request-typed and parameterless versions are therefore overloads of one name, told apart
    ''' only by their parameters.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function getMunicipality2007(ByVal request As JupiterUtilities3.PCJupiterXLTest.getMunicipality2007Request) As JupiterUtilities3.PCJupiterXLTest.getMunicipality2007Response1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getMunicipality2007
        Return Me.Channel.getMunicipality2007(request)
    End Function

    Public Function getMunicipality2007() As JupiterUtilities3.PCJupiterXLTest.responseAll
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.getMunicipality2007Request = New JupiterUtilities3.PCJupiterXLTest.getMunicipality2007Request()
        ' The request carries no fields, but an empty message is still built because the interface
        ' operation takes one.
        Dim retVal As JupiterUtilities3.PCJupiterXLTest.getMunicipality2007Response1 = CType(Me, PCJupiterXL).getMunicipality2007(inValue)
        Return retVal.getMunicipality2007Response
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function getMunicipality2007Async(ByVal request As JupiterUtilities3.PCJupiterXLTest.getMunicipality2007Request) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getMunicipality2007Response1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getMunicipality2007Async
        Return Me.Channel.getMunicipality2007Async(request)
    End Function

    Public Function getMunicipality2007Async() As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getMunicipality2007Response1)
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.getMunicipality2007Request = New JupiterUtilities3.PCJupiterXLTest.getMunicipality2007Request()
        Return CType(Me, PCJupiterXL).getMunicipality2007Async(inValue)
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_getDRWPlantCompanyType(ByVal request As JupiterUtilities3.PCJupiterXLTest.getDRWPlantCompanyTypeRequest) As JupiterUtilities3.PCJupiterXLTest.getDRWPlantCompanyTypeResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getDRWPlantCompanyType
        Return Me.Channel.getDRWPlantCompanyType(request)
    End Function

    Public Function getDRWPlantCompanyType(ByVal plantID As Integer) As JupiterUtilities3.PCJupiterXLTest.responseAll
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.getDRWPlantCompanyTypeRequest = New JupiterUtilities3.PCJupiterXLTest.getDRWPlantCompanyTypeRequest()
        inValue.plantID = plantID
        Dim retVal As JupiterUtilities3.PCJupiterXLTest.getDRWPlantCompanyTypeResponse1 = CType(Me, PCJupiterXL).getDRWPlantCompanyType(inValue)
        Return retVal.getDRWPlantCompanyTypeResponse
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_getDRWPlantCompanyTypeAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.getDRWPlantCompanyTypeRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getDRWPlantCompanyTypeResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getDRWPlantCompanyTypeAsync
        Return Me.Channel.getDRWPlantCompanyTypeAsync(request)
    End Function

    Public Function getDRWPlantCompanyTypeAsync(ByVal plantID As Integer) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getDRWPlantCompanyTypeResponse1)
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.getDRWPlantCompanyTypeRequest = New JupiterUtilities3.PCJupiterXLTest.getDRWPlantCompanyTypeRequest()
        inValue.plantID = plantID
        Return CType(Me, PCJupiterXL).getDRWPlantCompanyTypeAsync(inValue)
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_getDRWPlantIntakePlant(ByVal request As JupiterUtilities3.PCJupiterXLTest.getDRWPlantIntakePlantRequest) As JupiterUtilities3.PCJupiterXLTest.getDRWPlantIntakePlantResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getDRWPlantIntakePlant
        Return Me.Channel.getDRWPlantIntakePlant(request)
    End Function

    Public Function getDRWPlantIntakePlant(ByVal plantID As Integer) As JupiterUtilities3.PCJupiterXLTest.responseAll
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.getDRWPlantIntakePlantRequest = New JupiterUtilities3.PCJupiterXLTest.getDRWPlantIntakePlantRequest()
        inValue.plantID = plantID
        Dim retVal As JupiterUtilities3.PCJupiterXLTest.getDRWPlantIntakePlantResponse1 = CType(Me, PCJupiterXL).getDRWPlantIntakePlant(inValue)
        Return retVal.getDRWPlantIntakePlantResponse
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_getDRWPlantIntakePlantAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.getDRWPlantIntakePlantRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getDRWPlantIntakePlantResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getDRWPlantIntakePlantAsync
        Return Me.Channel.getDRWPlantIntakePlantAsync(request)
    End Function

    Public Function getDRWPlantIntakePlantAsync(ByVal plantID As Integer) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getDRWPlantIntakePlantResponse1)
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.getDRWPlantIntakePlantRequest = New JupiterUtilities3.PCJupiterXLTest.getDRWPlantIntakePlantRequest()
        inValue.plantID = plantID
        Return CType(Me, PCJupiterXL).getDRWPlantIntakePlantAsync(inValue)
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_getDRWPlantIntakeBor(ByVal request As JupiterUtilities3.PCJupiterXLTest.getDRWPlantIntakeBorRequest) As JupiterUtilities3.PCJupiterXLTest.getDRWPlantIntakeBorResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getDRWPlantIntakeBor
        Return Me.Channel.getDRWPlantIntakeBor(request)
    End Function

    ''' <summary>
    ''' boreholeno is passed exactly as given, including any inner or leading spaces. The client
    ''' does not trim or normalise it.
    ''' </summary>
    Public Function getDRWPlantIntakeBor(ByVal boreholeno As String) As JupiterUtilities3.PCJupiterXLTest.responseAll
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.getDRWPlantIntakeBorRequest = New JupiterUtilities3.PCJupiterXLTest.getDRWPlantIntakeBorRequest()
        inValue.boreholeno = boreholeno
        Dim retVal As JupiterUtilities3.PCJupiterXLTest.getDRWPlantIntakeBorResponse1 = CType(Me, PCJupiterXL).getDRWPlantIntakeBor(inValue)
        Return retVal.getDRWPlantIntakeBorResponse
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_getDRWPlantIntakeBorAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.getDRWPlantIntakeBorRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getDRWPlantIntakeBorResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getDRWPlantIntakeBorAsync
        Return Me.Channel.getDRWPlantIntakeBorAsync(request)
    End Function

    Public Function getDRWPlantIntakeBorAsync(ByVal boreholeno As String) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getDRWPlantIntakeBorResponse1)
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.getDRWPlantIntakeBorRequest = New JupiterUtilities3.PCJupiterXLTest.getDRWPlantIntakeBorRequest()
        inValue.boreholeno = boreholeno
        Return CType(Me, PCJupiterXL).getDRWPlantIntakeBorAsync(inValue)
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_getSingleBorehole(ByVal request As JupiterUtilities3.PCJupiterXLTest.getSingleBoreholeRequest) As JupiterUtilities3.PCJupiterXLTest.getSingleBoreholeResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getSingleBorehole
        Return Me.Channel.getSingleBorehole(request)
    End Function

    Public Function getSingleBorehole(ByVal boreholeno As String) As JupiterUtilities3.PCJupiterXLTest.responseAll
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.getSingleBoreholeRequest = New JupiterUtilities3.PCJupiterXLTest.getSingleBoreholeRequest()
        inValue.boreholeno = boreholeno
        Dim retVal As JupiterUtilities3.PCJupiterXLTest.getSingleBoreholeResponse1 = CType(Me, PCJupiterXL).getSingleBorehole(inValue)
        ' The property is getBoreholeResponse, not getSingleBoreholeResponse, so it cannot be
        ' derived from the operation name.
        Return retVal.getBoreholeResponse
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_getSingleBoreholeAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.getSingleBoreholeRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getSingleBoreholeResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getSingleBoreholeAsync
        Return Me.Channel.getSingleBoreholeAsync(request)
    End Function

    Public Function getSingleBoreholeAsync(ByVal boreholeno As String) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getSingleBoreholeResponse1)
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.getSingleBoreholeRequest = New JupiterUtilities3.PCJupiterXLTest.getSingleBoreholeRequest()
        inValue.boreholeno = boreholeno
        Return CType(Me, PCJupiterXL).getSingleBoreholeAsync(inValue)
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_getIntakeCatchment(ByVal request As JupiterUtilities3.PCJupiterXLTest.getIntakeCatchmentRequest) As JupiterUtilities3.PCJupiterXLTest.getIntakeCatchmentResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getIntakeCatchment
        Return Me.Channel.getIntakeCatchment(request)
    End Function

    ''' <summary>
    ''' This lookup is keyed by intakePlantID, not by the plantID used in the plant lookups above.
    ''' </summary>
    Public Function getIntakeCatchment(ByVal intakePlantID As Integer) As JupiterUtilities3.PCJupiterXLTest.responseAll
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.getIntakeCatchmentRequest = New JupiterUtilities3.PCJupiterXLTest.getIntakeCatchmentRequest()
        inValue.intakePlantID = intakePlantID
        Dim retVal As JupiterUtilities3.PCJupiterXLTest.getIntakeCatchmentResponse1 = CType(Me, PCJupiterXL).getIntakeCatchment(inValue)
        Return retVal.getIntakeCatchmentResponse
    End Function

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
    Public Function PCJupiterXLTest_PCJupiterXL_getIntakeCatchmentAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.getIntakeCatchmentRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getIntakeCatchmentResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.getIntakeCatchmentAsync
        Return Me.Channel.getIntakeCatchmentAsync(request)
    End Function

    Public Function getIntakeCatchmentAsync(ByVal intakePlantID As Integer) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.getIntakeCatchmentResponse1)
        Dim inValue As JupiterUtilities3.PCJupiterXLTest.getIntakeCatchmentRequest = New JupiterUtilities3.PCJupiterXLTest.getIntakeCatchmentRequest()
        inValue.intakePlantID = intakePlantID
        Return CType(Me, PCJupiterXL).getIntakeCatchmentAsync(inValue)
    End Function

End Class
End Namespace
