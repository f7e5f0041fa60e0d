Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Threading.Tasks

Namespace PCJupiterXLProd
    
    Partial Public Class PCJupiterXLClient
        Inherits System.ServiceModel.ClientBase(Of DBUtilities.PCJupiterXLProd.PCJupiterXL)
        Implements DBUtilities.PCJupiterXLProd.PCJupiterXL
        
        ''' <summary>
        ''' This explicit interface member takes the message-contract wrapper rather than the bare
        ''' array. EditorBrowsable Advanced keeps it out of ordinary IntelliSense lists, so callers
        ''' normally go through the array overload below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_localityCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.localityCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.localityCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.localityCUDAsync
            ' MyBase.Channel opens the client on first use if Open was not called. If the channel
            ' ends up Faulted after a communication error, this client instance cannot be reused
            ' and must be aborted and replaced.
            Return MyBase.Channel.localityCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' This forwards the localityplant wrapper straight to the channel without inspecting or
        ''' altering it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_localityplantCUD(ByVal request As DBUtilities.PCJupiterXLProd.localityplantCUDRequest) As DBUtilities.PCJupiterXLProd.localityplantCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.localityplantCUD
            ' Any fault raised by the service for this batch propagates from here unchanged to the
            ' caller of localityplantCUD.
            Return MyBase.Channel.localityplantCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_localityplantCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.localityplantCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.localityplantCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.localityplantCUDAsync
            Return MyBase.Channel.localityplantCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' This takes the minerals wrapper built by mineralsCUD and sends it unchanged over the
        ''' channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_mineralsCUD(ByVal request As DBUtilities.PCJupiterXLProd.mineralsCUDRequest) As DBUtilities.PCJupiterXLProd.mineralsCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.mineralsCUD
            Return MyBase.Channel.mineralsCUD(request)
        End Function
        
        
        ''' <summary>
        ''' This is the explicit task-based minerals member, reached through the interface cast in
        ''' mineralsCUDAsync.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_mineralsCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.mineralsCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.mineralsCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.mineralsCUDAsync
            Return MyBase.Channel.mineralsCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' This forwards the minorcomps wrapper to the channel as is.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_minorcompsCUD(ByVal request As DBUtilities.PCJupiterXLProd.minorcompsCUDRequest) As DBUtilities.PCJupiterXLProd.minorcompsCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.minorcompsCUD
            Return MyBase.Channel.minorcompsCUD(request)
        End Function
        
        
        ''' <summary>
        ''' This is the explicit task-based minorcomps member. It is only called through the
        ''' interface cast in minorcompsCUDAsync.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_minorcompsCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.minorcompsCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.minorcompsCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.minorcompsCUDAsync
            Return MyBase.Channel.minorcompsCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' This forwards the outtake wrapper to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_outtakeCUD(ByVal request As DBUtilities.PCJupiterXLProd.outtakeCUDRequest) As DBUtilities.PCJupiterXLProd.outtakeCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.outtakeCUD
            Return MyBase.Channel.outtakeCUD(request)
        End Function
        
        
        ''' <summary>
        ''' This is the explicit task-based outtake member behind outtakeCUDAsync.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_outtakeCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.outtakeCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.outtakeCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.outtakeCUDAsync
            Return MyBase.Channel.outtakeCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' This forwards the plantdoc wrapper to the channel as given.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_plantdocCUD(ByVal request As DBUtilities.PCJupiterXLProd.plantdocCUDRequest) As DBUtilities.PCJupiterXLProd.plantdocCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.plantdocCUD
            Return MyBase.Channel.plantdocCUD(request)
        End Function
        
        
        ''' <summary>
        ''' This is the explicit task-based plantdoc member, reached through the interface cast
        ''' below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_plantdocCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.plantdocCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.plantdocCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.plantdocCUDAsync
            Return MyBase.Channel.plantdocCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' This forwards the pltairsample wrapper to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltairsampleCUD(ByVal request As DBUtilities.PCJupiterXLProd.pltairsampleCUDRequest) As DBUtilities.PCJupiterXLProd.pltairsampleCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pltairsampleCUD
            Return MyBase.Channel.pltairsampleCUD(request)
        End Function
        
        
        ''' <summary>
        ''' This is the explicit task-based pltairsample member behind pltairsampleCUDAsync.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltairsampleCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.pltairsampleCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.pltairsampleCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pltairsampleCUDAsync
            Return MyBase.Channel.pltairsampleCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' This forwards the pltchemsample wrapper to the channel as is.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltchemsampleCUD(ByVal request As DBUtilities.PCJupiterXLProd.pltchemsampleCUDRequest) As DBUtilities.PCJupiterXLProd.pltchemsampleCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pltchemsampleCUD
            Return MyBase.Channel.pltchemsampleCUD(request)
        End Function
        
        
        ''' <summary>
        ''' This is the explicit task-based pltchemsample member, used only through the interface
        ''' cast.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pltchemsampleCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.pltchemsampleCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.pltchemsampleCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pltchemsampleCUDAsync
            Return MyBase.Channel.pltchemsampleCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' This forwards the poiairsample wrapper to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiairsampleCUD(ByVal request As DBUtilities.PCJupiterXLProd.poiairsampleCUDRequest) As DBUtilities.PCJupiterXLProd.poiairsampleCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poiairsampleCUD
            Return MyBase.Channel.poiairsampleCUD(request)
        End Function
        
        
        ''' <summary>
        ''' This is the explicit task-based poiairsample member behind poiairsampleCUDAsync.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poiairsampleCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.poiairsampleCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poiairsampleCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poiairsampleCUDAsync
            Return MyBase.Channel.poiairsampleCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' This forwards the poisoilsample wrapper to the channel as given.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poisoilsampleCUD(ByVal request As DBUtilities.PCJupiterXLProd.poisoilsampleCUDRequest) As DBUtilities.PCJupiterXLProd.poisoilsampleCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poisoilsampleCUD
            Return MyBase.Channel.poisoilsampleCUD(request)
        End Function
        
        
        ''' <summary>
        ''' This is the explicit task-based poisoilsample member, reached through the interface
        ''' cast.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_poisoilsampleCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.poisoilsampleCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.poisoilsampleCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.poisoilsampleCUDAsync
            Return MyBase.Channel.poisoilsampleCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' This forwards the projectphase wrapper to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_projectphaseCUD(ByVal request As DBUtilities.PCJupiterXLProd.projectphaseCUDRequest) As DBUtilities.PCJupiterXLProd.projectphaseCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.projectphaseCUD
            Return MyBase.Channel.projectphaseCUD(request)
        End Function
        
        
        ''' <summary>
        ''' This is the explicit task-based projectphase member behind projectphaseCUDAsync.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_projectphaseCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.projectphaseCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.projectphaseCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.projectphaseCUDAsync
            Return MyBase.Channel.projectphaseCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' This forwards the pumping wrapper to the channel as is.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pumpingCUD(ByVal request As DBUtilities.PCJupiterXLProd.pumpingCUDRequest) As DBUtilities.PCJupiterXLProd.pumpingCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pumpingCUD
            Return MyBase.Channel.pumpingCUD(request)
        End Function
        
        
        ''' <summary>
        ''' This is the explicit task-based pumping member, used through the interface cast below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_pumpingCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.pumpingCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.pumpingCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.pumpingCUDAsync
            Return MyBase.Channel.pumpingCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' This forwards the recovery wrapper to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_recoveryCUD(ByVal request As DBUtilities.PCJupiterXLProd.recoveryCUDRequest) As DBUtilities.PCJupiterXLProd.recoveryCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.recoveryCUD
            Return MyBase.Channel.recoveryCUD(request)
        End Function
        
        
        ''' <summary>
        ''' This is the explicit task-based recovery member behind recoveryCUDAsync.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_recoveryCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.recoveryCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.recoveryCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.recoveryCUDAsync
            Return MyBase.Channel.recoveryCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' This forwards the renaborh wrapper to the channel as given.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_renaborhCUD(ByVal request As DBUtilities.PCJupiterXLProd.renaborhCUDRequest) As DBUtilities.PCJupiterXLProd.renaborhCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.renaborhCUD
            Return MyBase.Channel.renaborhCUD(request)
        End Function
        
        
        ''' <summary>
        ''' This is the explicit task-based renaborh member, reached through the interface cast.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_renaborhCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.renaborhCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.renaborhCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.renaborhCUDAsync
            Return MyBase.Channel.renaborhCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' This forwards the samplesite wrapper to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_samplesiteCUD(ByVal request As DBUtilities.PCJupiterXLProd.samplesiteCUDRequest) As DBUtilities.PCJupiterXLProd.samplesiteCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.samplesiteCUD
            Return MyBase.Channel.samplesiteCUD(request)
        End Function
        
        
        ''' <summary>
        ''' This is the explicit task-based samplesite member behind samplesiteCUDAsync.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_samplesiteCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.samplesiteCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.samplesiteCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.samplesiteCUDAsync
            Return MyBase.Channel.samplesiteCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' This forwards the screen wrapper to the channel as is.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_screenCUD(ByVal request As DBUtilities.PCJupiterXLProd.screenCUDRequest) As DBUtilities.PCJupiterXLProd.screenCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.screenCUD
            Return MyBase.Channel.screenCUD(request)
        End Function
        
        
        ''' <summary>
        ''' This is the explicit task-based screen member, used only through the interface cast.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_screenCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.screenCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.screenCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.screenCUDAsync
            Return MyBase.Channel.screenCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' This forwards the watlevel wrapper to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_watlevelCUD(ByVal request As DBUtilities.PCJupiterXLProd.watlevelCUDRequest) As DBUtilities.PCJupiterXLProd.watlevelCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.watlevelCUD
            Return MyBase.Channel.watlevelCUD(request)
        End Function
        
        
        ''' <summary>
        ''' This is the explicit task-based watlevel member behind watlevelCUDAsync.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_watlevelCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.watlevelCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.watlevelCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.watlevelCUDAsync
            Return MyBase.Channel.watlevelCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' This forwards the watlevmp wrapper to the channel as given.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_watlevmpCUD(ByVal request As DBUtilities.PCJupiterXLProd.watlevmpCUDRequest) As DBUtilities.PCJupiterXLProd.watlevmpCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.watlevmpCUD
            Return MyBase.Channel.watlevmpCUD(request)
        End Function
        
        
        ''' <summary>
        ''' This is the explicit task-based watlevmp member, reached through the interface cast.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_watlevmpCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.watlevmpCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.watlevmpCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.watlevmpCUDAsync
            Return MyBase.Channel.watlevmpCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' This forwards the watlevround wrapper to the channel and returns the whole
        ''' watlevroundCUDResponse1, not just its totalResponse.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PCJupiterXLProd_PCJupiterXL_watlevroundCUD(ByVal request As DBUtilities.PCJupiterXLProd.watlevroundCUDRequest) As DBUtilities.PCJupiterXLProd.watlevroundCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.watlevroundCUD
            Return MyBase.Channel.watlevroundCUD(request)
        End Function
        
    End Class
    
End Namespace
