Namespace PCJupiterXLProd
    
    Partial Public Class PCJupiterXLClient
        Inherits System.ServiceModel.ClientBase(Of DBUtilities.PCJupiterXLProd.PCJupiterXL)
        Implements DBUtilities.PCJupiterXLProd.PCJupiterXL
        

        ''' <summary>
        ''' Explicit implementation of the contract operation, which takes and returns the message
        ''' wrapper types rather than the bare array. The Advanced browsable state keeps it out of
        ''' default IntelliSense lists, so callers reach for the array overload below. Both routes
        ''' end at the same channel call.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_dischargCUD(ByVal request As DBUtilities.PCJupiterXLProd.dischargCUDRequest) As DBUtilities.PCJupiterXLProd.dischargCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.dischargCUD
            ' Channel is the proxy that ClientBase builds from the contract, and the public
            ' overloads reach it only through this member. Communication or fault exceptions from
            ' the service surface from this line unchanged.
            Return MyBase.Channel.dischargCUD(request)
        End Function
        
        
        ''' <summary>
        ''' Task-returning twin of the explicit member above, hidden from default IntelliSense in
        ''' the same way.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_dischargCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.dischargCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.dischargCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.dischargCUDAsync
            ' The channel's task is returned as is. Nothing here awaits or catches, so the caller
            ' sees the channel's outcome directly.
            Return MyBase.Channel.dischargCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' Wrapper-typed contract member for dispensationCUD. It forwards the message untouched.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_dispensationCUD(ByVal request As DBUtilities.PCJupiterXLProd.dispensationCUDRequest) As DBUtilities.PCJupiterXLProd.dispensationCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.dispensationCUD
            Return MyBase.Channel.dispensationCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_dispensationCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.dispensationCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.dispensationCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.dispensationCUDAsync
            Return MyBase.Channel.dispensationCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' Wrapper-typed contract member for drilmethCUD, hidden from default IntelliSense.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_drilmethCUD(ByVal request As DBUtilities.PCJupiterXLProd.drilmethCUDRequest) As DBUtilities.PCJupiterXLProd.drilmethCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.drilmethCUD
            Return MyBase.Channel.drilmethCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_drilmethCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.drilmethCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.drilmethCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.drilmethCUDAsync
            Return MyBase.Channel.drilmethCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' Wrapper-typed contract member for drwfirmCUD. Exceptions from the channel pass straight
        ''' through.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_drwfirmCUD(ByVal request As DBUtilities.PCJupiterXLProd.drwfirmCUDRequest) As DBUtilities.PCJupiterXLProd.drwfirmCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.drwfirmCUD
            Return MyBase.Channel.drwfirmCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_drwfirmCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.drwfirmCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.drwfirmCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.drwfirmCUDAsync
            Return MyBase.Channel.drwfirmCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' Wrapper-typed contract member for drwfirmrefCUD, kept separate from the array overload
        ''' of the same operation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_drwfirmrefCUD(ByVal request As DBUtilities.PCJupiterXLProd.drwfirmrefCUDRequest) As DBUtilities.PCJupiterXLProd.drwfirmrefCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.drwfirmrefCUD
            Return MyBase.Channel.drwfirmrefCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_drwfirmrefCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.drwfirmrefCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.drwfirmrefCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.drwfirmrefCUDAsync
            Return MyBase.Channel.drwfirmrefCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' Wrapper-typed contract member for drwplantCUD, forwarding to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_drwplantCUD(ByVal request As DBUtilities.PCJupiterXLProd.drwplantCUDRequest) As DBUtilities.PCJupiterXLProd.drwplantCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.drwplantCUD
            Return MyBase.Channel.drwplantCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_drwplantCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.drwplantCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.drwplantCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.drwplantCUDAsync
            Return MyBase.Channel.drwplantCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' Wrapper-typed contract member for fieldwatcondCUD, hidden from default IntelliSense.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_fieldwatcondCUD(ByVal request As DBUtilities.PCJupiterXLProd.fieldwatcondCUDRequest) As DBUtilities.PCJupiterXLProd.fieldwatcondCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.fieldwatcondCUD
            Return MyBase.Channel.fieldwatcondCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_fieldwatcondCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.fieldwatcondCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.fieldwatcondCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.fieldwatcondCUDAsync
            Return MyBase.Channel.fieldwatcondCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' Wrapper-typed contract member for fossilsCUD. It forwards the message untouched.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_fossilsCUD(ByVal request As DBUtilities.PCJupiterXLProd.fossilsCUDRequest) As DBUtilities.PCJupiterXLProd.fossilsCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.fossilsCUD
            Return MyBase.Channel.fossilsCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_fossilsCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.fossilsCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.fossilsCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.fossilsCUDAsync
            Return MyBase.Channel.fossilsCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' Wrapper-typed contract member for geotechnicsCUD, forwarding to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_geotechnicsCUD(ByVal request As DBUtilities.PCJupiterXLProd.geotechnicsCUDRequest) As DBUtilities.PCJupiterXLProd.geotechnicsCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.geotechnicsCUD
            Return MyBase.Channel.geotechnicsCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_geotechnicsCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.geotechnicsCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.geotechnicsCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.geotechnicsCUDAsync
            Return MyBase.Channel.geotechnicsCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' Wrapper-typed contract member for gravpackCUD, hidden from default IntelliSense.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_gravpackCUD(ByVal request As DBUtilities.PCJupiterXLProd.gravpackCUDRequest) As DBUtilities.PCJupiterXLProd.gravpackCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.gravpackCUD
            Return MyBase.Channel.gravpackCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_gravpackCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.gravpackCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.gravpackCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.gravpackCUDAsync
            Return MyBase.Channel.gravpackCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' Wrapper-typed contract member for groutCUD. Exceptions pass through unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_groutCUD(ByVal request As DBUtilities.PCJupiterXLProd.groutCUDRequest) As DBUtilities.PCJupiterXLProd.groutCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.groutCUD
            Return MyBase.Channel.groutCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_groutCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.groutCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.groutCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.groutCUDAsync
            Return MyBase.Channel.groutCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' Wrapper-typed contract member for grwairsampleCUD, forwarding to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwairsampleCUD(ByVal request As DBUtilities.PCJupiterXLProd.grwairsampleCUDRequest) As DBUtilities.PCJupiterXLProd.grwairsampleCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwairsampleCUD
            Return MyBase.Channel.grwairsampleCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwairsampleCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.grwairsampleCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.grwairsampleCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwairsampleCUDAsync
            Return MyBase.Channel.grwairsampleCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' Wrapper-typed contract member for grwchemsampleCUD, hidden from default IntelliSense.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwchemsampleCUD(ByVal request As DBUtilities.PCJupiterXLProd.grwchemsampleCUDRequest) As DBUtilities.PCJupiterXLProd.grwchemsampleCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwchemsampleCUD
            Return MyBase.Channel.grwchemsampleCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwchemsampleCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.grwchemsampleCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.grwchemsampleCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwchemsampleCUDAsync
            Return MyBase.Channel.grwchemsampleCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' Wrapper-typed contract member for grwsoilsampleCUD. It forwards the message untouched.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwsoilsampleCUD(ByVal request As DBUtilities.PCJupiterXLProd.grwsoilsampleCUDRequest) As DBUtilities.PCJupiterXLProd.grwsoilsampleCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwsoilsampleCUD
            Return MyBase.Channel.grwsoilsampleCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_grwsoilsampleCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.grwsoilsampleCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.grwsoilsampleCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.grwsoilsampleCUDAsync
            Return MyBase.Channel.grwsoilsampleCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' Wrapper-typed contract member for intakeCUD, forwarding to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_intakeCUD(ByVal request As DBUtilities.PCJupiterXLProd.intakeCUDRequest) As DBUtilities.PCJupiterXLProd.intakeCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.intakeCUD
            Return MyBase.Channel.intakeCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_intakeCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.intakeCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.intakeCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.intakeCUDAsync
            Return MyBase.Channel.intakeCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' Wrapper-typed contract member for lithsampCUD, hidden from default IntelliSense.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_lithsampCUD(ByVal request As DBUtilities.PCJupiterXLProd.lithsampCUDRequest) As DBUtilities.PCJupiterXLProd.lithsampCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.lithsampCUD
            Return MyBase.Channel.lithsampCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_lithsampCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.lithsampCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.lithsampCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.lithsampCUDAsync
            Return MyBase.Channel.lithsampCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' Wrapper-typed contract member for lithstraCUD. Exceptions pass through unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_lithstraCUD(ByVal request As DBUtilities.PCJupiterXLProd.lithstraCUDRequest) As DBUtilities.PCJupiterXLProd.lithstraCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.lithstraCUD
            Return MyBase.Channel.lithstraCUD(request)
        End Function
        
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_lithstraCUDAsync(ByVal request As DBUtilities.PCJupiterXLProd.lithstraCUDRequest) As System.Threading.Tasks.Task(Of DBUtilities.PCJupiterXLProd.lithstraCUDResponse1) Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.lithstraCUDAsync
            Return MyBase.Channel.lithstraCUDAsync(request)
        End Function
        
        
        ''' <summary>
        ''' Wrapper-typed contract member for localityCUD, forwarding to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLProd_PCJupiterXL_localityCUD(ByVal request As DBUtilities.PCJupiterXLProd.localityCUDRequest) As DBUtilities.PCJupiterXLProd.localityCUDResponse1 Implements DBUtilities.PCJupiterXLProd.PCJupiterXL.localityCUD
            Return MyBase.Channel.localityCUD(request)
        End Function
        
    End Class
End Namespace
