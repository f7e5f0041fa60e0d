Namespace PCJupiterXLTest
    
    Partial Public Class PCJupiterXLClient
        Inherits System.ServiceModel.ClientBase(Of JupiterUtilities3.PCJupiterXLTest.PCJupiterXL)
        Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL
        

        ''' <summary>
        ''' Explicit implementation of the contract operation, which takes and returns the message
        ''' wrapper types rather than the bare array. The Advanced browsable state keeps it out of
        ''' default IntelliSense lists, so callers reach for the array overload below. Both routes
        ''' end at the same channel call.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_dischargCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.dischargCUDRequest) As JupiterUtilities3.PCJupiterXLTest.dischargCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.dischargCUD
            ' Channel is the proxy that ClientBase builds from the contract, and the public
            ' overloads reach it only through this member. Communication or fault exceptions from
            ' the service surface from this line unchanged.
            Return MyBase.Channel.dischargCUD(request)
        End Function
        
        ''' <summary>
        ''' Convenience overload that wraps the dischargRequest array in one request message, sends
        ''' it as a single batch and returns only the summary totalResponse. The array is passed on
        ''' as given, whether empty or Nothing, with no checks on this side.
        ''' </summary>
        Public Function dischargCUD(ByVal dischargRequest() As JupiterUtilities3.PCJupiterXLTest.dischargRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            ' A fresh wrapper is built on every call, so calls on one client never share request
            ' state.
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.dischargCUDRequest = New JupiterUtilities3.PCJupiterXLTest.dischargCUDRequest()
            ' This stores a reference to the caller's array, not a copy.
            inValue.dischargRequest = dischargRequest
            ' The cast selects the explicit interface member above. Without it, the call would
            ' bind to a public overload named dischargCUD instead of the wrapper-typed channel
            ' operation.
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.dischargCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).dischargCUD(inValue)
            ' This line runs only after a reply arrived, because a failed call throws on the line
            ' above. Any other content of dischargCUDResponse1 is dropped here.
            Return retVal.totalResponse
        End Function
        
        ''' <summary>
        ''' Task-returning twin of the explicit member above, hidden from default IntelliSense in
        ''' the same way.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_dischargCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.dischargCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.dischargCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.dischargCUDAsync
            ' The channel's task is returned as is. Nothing here awaits or catches, so the caller
            ' sees the channel's outcome directly.
            Return MyBase.Channel.dischargCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Unlike the synchronous overload, this returns the whole dischargCUDResponse1 message, so
        ''' callers read totalResponse themselves after awaiting.
        ''' </summary>
        Public Function dischargCUDAsync(ByVal dischargRequest() As JupiterUtilities3.PCJupiterXLTest.dischargRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.dischargCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.dischargCUDRequest = New JupiterUtilities3.PCJupiterXLTest.dischargCUDRequest()
            ' The array is held by reference while the call is in flight, so keep it unchanged
            ' until the task completes.
            inValue.dischargRequest = dischargRequest
            ' Routes through the explicit member in the same way as the synchronous overload, so
            ' this method never calls itself.
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).dischargCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Wrapper-typed contract member for dispensationCUD. It forwards the message untouched.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_dispensationCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.dispensationCUDRequest) As JupiterUtilities3.PCJupiterXLTest.dispensationCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.dispensationCUD
            Return MyBase.Channel.dispensationCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends the dispensationRequest array as one batch and returns only totalResponse. Empty
        ''' or Nothing input reaches the service as is.
        ''' </summary>
        Public Function dispensationCUD(ByVal dispensationRequest() As JupiterUtilities3.PCJupiterXLTest.dispensationRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.dispensationCUDRequest = New JupiterUtilities3.PCJupiterXLTest.dispensationCUDRequest()
            inValue.dispensationRequest = dispensationRequest
            ' The cast keeps the call on the channel operation rather than on this overload.
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.dispensationCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).dispensationCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_dispensationCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.dispensationCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.dispensationCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.dispensationCUDAsync
            Return MyBase.Channel.dispensationCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the full dispensationCUDResponse1 message, not responseAll. Await it and read
        ''' totalResponse.
        ''' </summary>
        Public Function dispensationCUDAsync(ByVal dispensationRequest() As JupiterUtilities3.PCJupiterXLTest.dispensationRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.dispensationCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.dispensationCUDRequest = New JupiterUtilities3.PCJupiterXLTest.dispensationCUDRequest()
            inValue.dispensationRequest = dispensationRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).dispensationCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Wrapper-typed contract member for drilmethCUD, hidden from default IntelliSense.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_drilmethCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.drilmethCUDRequest) As JupiterUtilities3.PCJupiterXLTest.drilmethCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.drilmethCUD
            Return MyBase.Channel.drilmethCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends the drilmethRequest array as a single request and unwraps totalResponse. There is
        ''' no validation of the array here.
        ''' </summary>
        Public Function drilmethCUD(ByVal drilmethRequest() As JupiterUtilities3.PCJupiterXLTest.drilmethRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.drilmethCUDRequest = New JupiterUtilities3.PCJupiterXLTest.drilmethCUDRequest()
            inValue.drilmethRequest = drilmethRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.drilmethCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).drilmethCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_drilmethCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.drilmethCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.drilmethCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.drilmethCUDAsync
            Return MyBase.Channel.drilmethCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the message-level task, so totalResponse must be read after awaiting.
        ''' </summary>
        Public Function drilmethCUDAsync(ByVal drilmethRequest() As JupiterUtilities3.PCJupiterXLTest.drilmethRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.drilmethCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.drilmethCUDRequest = New JupiterUtilities3.PCJupiterXLTest.drilmethCUDRequest()
            inValue.drilmethRequest = drilmethRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).drilmethCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Wrapper-typed contract member for drwfirmCUD. Exceptions from the channel pass straight
        ''' through.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_drwfirmCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.drwfirmCUDRequest) As JupiterUtilities3.PCJupiterXLTest.drwfirmCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.drwfirmCUD
            Return MyBase.Channel.drwfirmCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends the drwfirmRequest array in one request message and returns only totalResponse.
        ''' </summary>
        Public Function drwfirmCUD(ByVal drwfirmRequest() As JupiterUtilities3.PCJupiterXLTest.drwfirmRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.drwfirmCUDRequest = New JupiterUtilities3.PCJupiterXLTest.drwfirmCUDRequest()
            inValue.drwfirmRequest = drwfirmRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.drwfirmCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).drwfirmCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_drwfirmCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.drwfirmCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.drwfirmCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.drwfirmCUDAsync
            Return MyBase.Channel.drwfirmCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The task yields drwfirmCUDResponse1, and the caller unwraps totalResponse.
        ''' </summary>
        Public Function drwfirmCUDAsync(ByVal drwfirmRequest() As JupiterUtilities3.PCJupiterXLTest.drwfirmRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.drwfirmCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.drwfirmCUDRequest = New JupiterUtilities3.PCJupiterXLTest.drwfirmCUDRequest()
            inValue.drwfirmRequest = drwfirmRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).drwfirmCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Wrapper-typed contract member for drwfirmrefCUD, kept separate from the array overload
        ''' of the same operation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_drwfirmrefCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.drwfirmrefCUDRequest) As JupiterUtilities3.PCJupiterXLTest.drwfirmrefCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.drwfirmrefCUD
            Return MyBase.Channel.drwfirmrefCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends the drwfirmrefRequest array as one batch. The array is referenced, not copied.
        ''' </summary>
        Public Function drwfirmrefCUD(ByVal drwfirmrefRequest() As JupiterUtilities3.PCJupiterXLTest.drwfirmrefRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.drwfirmrefCUDRequest = New JupiterUtilities3.PCJupiterXLTest.drwfirmrefCUDRequest()
            inValue.drwfirmrefRequest = drwfirmrefRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.drwfirmrefCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).drwfirmrefCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_drwfirmrefCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.drwfirmrefCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.drwfirmrefCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.drwfirmrefCUDAsync
            Return MyBase.Channel.drwfirmrefCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the message-level task. The array must stay unchanged until the task completes.
        ''' </summary>
        Public Function drwfirmrefCUDAsync(ByVal drwfirmrefRequest() As JupiterUtilities3.PCJupiterXLTest.drwfirmrefRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.drwfirmrefCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.drwfirmrefCUDRequest = New JupiterUtilities3.PCJupiterXLTest.drwfirmrefCUDRequest()
            inValue.drwfirmrefRequest = drwfirmrefRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).drwfirmrefCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Wrapper-typed contract member for drwplantCUD, forwarding to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_drwplantCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.drwplantCUDRequest) As JupiterUtilities3.PCJupiterXLTest.drwplantCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.drwplantCUD
            Return MyBase.Channel.drwplantCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends the drwplantRequest array as one request and returns only totalResponse from the
        ''' reply.
        ''' </summary>
        Public Function drwplantCUD(ByVal drwplantRequest() As JupiterUtilities3.PCJupiterXLTest.drwplantRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.drwplantCUDRequest = New JupiterUtilities3.PCJupiterXLTest.drwplantCUDRequest()
            inValue.drwplantRequest = drwplantRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.drwplantCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).drwplantCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_drwplantCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.drwplantCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.drwplantCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.drwplantCUDAsync
            Return MyBase.Channel.drwplantCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The task yields drwplantCUDResponse1 rather than responseAll.
        ''' </summary>
        Public Function drwplantCUDAsync(ByVal drwplantRequest() As JupiterUtilities3.PCJupiterXLTest.drwplantRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.drwplantCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.drwplantCUDRequest = New JupiterUtilities3.PCJupiterXLTest.drwplantCUDRequest()
            inValue.drwplantRequest = drwplantRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).drwplantCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Wrapper-typed contract member for fieldwatcondCUD, hidden from default IntelliSense.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_fieldwatcondCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.fieldwatcondCUDRequest) As JupiterUtilities3.PCJupiterXLTest.fieldwatcondCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.fieldwatcondCUD
            Return MyBase.Channel.fieldwatcondCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends the fieldwatcondRequest array as one batch and unwraps totalResponse. A faulted
        ''' call throws before the unwrap.
        ''' </summary>
        Public Function fieldwatcondCUD(ByVal fieldwatcondRequest() As JupiterUtilities3.PCJupiterXLTest.fieldwatcondRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.fieldwatcondCUDRequest = New JupiterUtilities3.PCJupiterXLTest.fieldwatcondCUDRequest()
            inValue.fieldwatcondRequest = fieldwatcondRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.fieldwatcondCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).fieldwatcondCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_fieldwatcondCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.fieldwatcondCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.fieldwatcondCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.fieldwatcondCUDAsync
            Return MyBase.Channel.fieldwatcondCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the message-level task for the caller to await and unwrap.
        ''' </summary>
        Public Function fieldwatcondCUDAsync(ByVal fieldwatcondRequest() As JupiterUtilities3.PCJupiterXLTest.fieldwatcondRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.fieldwatcondCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.fieldwatcondCUDRequest = New JupiterUtilities3.PCJupiterXLTest.fieldwatcondCUDRequest()
            inValue.fieldwatcondRequest = fieldwatcondRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).fieldwatcondCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Wrapper-typed contract member for fossilsCUD. It forwards the message untouched.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_fossilsCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.fossilsCUDRequest) As JupiterUtilities3.PCJupiterXLTest.fossilsCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.fossilsCUD
            Return MyBase.Channel.fossilsCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends the fossilsRequest array in a single request and returns only totalResponse.
        ''' </summary>
        Public Function fossilsCUD(ByVal fossilsRequest() As JupiterUtilities3.PCJupiterXLTest.fossilsRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.fossilsCUDRequest = New JupiterUtilities3.PCJupiterXLTest.fossilsCUDRequest()
            inValue.fossilsRequest = fossilsRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.fossilsCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).fossilsCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_fossilsCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.fossilsCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.fossilsCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.fossilsCUDAsync
            Return MyBase.Channel.fossilsCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The task yields fossilsCUDResponse1, and totalResponse is read by the caller.
        ''' </summary>
        Public Function fossilsCUDAsync(ByVal fossilsRequest() As JupiterUtilities3.PCJupiterXLTest.fossilsRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.fossilsCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.fossilsCUDRequest = New JupiterUtilities3.PCJupiterXLTest.fossilsCUDRequest()
            inValue.fossilsRequest = fossilsRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).fossilsCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Wrapper-typed contract member for geotechnicsCUD, forwarding to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_geotechnicsCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.geotechnicsCUDRequest) As JupiterUtilities3.PCJupiterXLTest.geotechnicsCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.geotechnicsCUD
            Return MyBase.Channel.geotechnicsCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends the geotechnicsRequest array as one batch. Empty or Nothing input is not checked
        ''' here.
        ''' </summary>
        Public Function geotechnicsCUD(ByVal geotechnicsRequest() As JupiterUtilities3.PCJupiterXLTest.geotechnicsRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.geotechnicsCUDRequest = New JupiterUtilities3.PCJupiterXLTest.geotechnicsCUDRequest()
            inValue.geotechnicsRequest = geotechnicsRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.geotechnicsCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).geotechnicsCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_geotechnicsCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.geotechnicsCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.geotechnicsCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.geotechnicsCUDAsync
            Return MyBase.Channel.geotechnicsCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the message-level task rather than responseAll.
        ''' </summary>
        Public Function geotechnicsCUDAsync(ByVal geotechnicsRequest() As JupiterUtilities3.PCJupiterXLTest.geotechnicsRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.geotechnicsCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.geotechnicsCUDRequest = New JupiterUtilities3.PCJupiterXLTest.geotechnicsCUDRequest()
            inValue.geotechnicsRequest = geotechnicsRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).geotechnicsCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Wrapper-typed contract member for gravpackCUD, hidden from default IntelliSense.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_gravpackCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.gravpackCUDRequest) As JupiterUtilities3.PCJupiterXLTest.gravpackCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.gravpackCUD
            Return MyBase.Channel.gravpackCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends the gravpackRequest array in one request message and unwraps totalResponse.
        ''' </summary>
        Public Function gravpackCUD(ByVal gravpackRequest() As JupiterUtilities3.PCJupiterXLTest.gravpackRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.gravpackCUDRequest = New JupiterUtilities3.PCJupiterXLTest.gravpackCUDRequest()
            inValue.gravpackRequest = gravpackRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.gravpackCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).gravpackCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_gravpackCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.gravpackCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.gravpackCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.gravpackCUDAsync
            Return MyBase.Channel.gravpackCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The task yields gravpackCUDResponse1. Keep the array unchanged until it completes.
        ''' </summary>
        Public Function gravpackCUDAsync(ByVal gravpackRequest() As JupiterUtilities3.PCJupiterXLTest.gravpackRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.gravpackCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.gravpackCUDRequest = New JupiterUtilities3.PCJupiterXLTest.gravpackCUDRequest()
            inValue.gravpackRequest = gravpackRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).gravpackCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Wrapper-typed contract member for groutCUD. Exceptions pass through unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_groutCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.groutCUDRequest) As JupiterUtilities3.PCJupiterXLTest.groutCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.groutCUD
            Return MyBase.Channel.groutCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends the groutRequest array as a single batch and returns only totalResponse.
        ''' </summary>
        Public Function groutCUD(ByVal groutRequest() As JupiterUtilities3.PCJupiterXLTest.groutRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.groutCUDRequest = New JupiterUtilities3.PCJupiterXLTest.groutCUDRequest()
            inValue.groutRequest = groutRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.groutCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).groutCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_groutCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.groutCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.groutCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.groutCUDAsync
            Return MyBase.Channel.groutCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the message-level task for the caller to unwrap.
        ''' </summary>
        Public Function groutCUDAsync(ByVal groutRequest() As JupiterUtilities3.PCJupiterXLTest.groutRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.groutCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.groutCUDRequest = New JupiterUtilities3.PCJupiterXLTest.groutCUDRequest()
            inValue.groutRequest = groutRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).groutCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Wrapper-typed contract member for grwairsampleCUD, forwarding to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_grwairsampleCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.grwairsampleCUDRequest) As JupiterUtilities3.PCJupiterXLTest.grwairsampleCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.grwairsampleCUD
            Return MyBase.Channel.grwairsampleCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends the grwairsampleRequest array as one request and unwraps totalResponse from the
        ''' reply.
        ''' </summary>
        Public Function grwairsampleCUD(ByVal grwairsampleRequest() As JupiterUtilities3.PCJupiterXLTest.grwairsampleRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.grwairsampleCUDRequest = New JupiterUtilities3.PCJupiterXLTest.grwairsampleCUDRequest()
            inValue.grwairsampleRequest = grwairsampleRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.grwairsampleCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).grwairsampleCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_grwairsampleCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.grwairsampleCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.grwairsampleCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.grwairsampleCUDAsync
            Return MyBase.Channel.grwairsampleCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The task yields grwairsampleCUDResponse1 rather than responseAll.
        ''' </summary>
        Public Function grwairsampleCUDAsync(ByVal grwairsampleRequest() As JupiterUtilities3.PCJupiterXLTest.grwairsampleRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.grwairsampleCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.grwairsampleCUDRequest = New JupiterUtilities3.PCJupiterXLTest.grwairsampleCUDRequest()
            inValue.grwairsampleRequest = grwairsampleRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).grwairsampleCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Wrapper-typed contract member for grwchemsampleCUD, hidden from default IntelliSense.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_grwchemsampleCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.grwchemsampleCUDRequest) As JupiterUtilities3.PCJupiterXLTest.grwchemsampleCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.grwchemsampleCUD
            Return MyBase.Channel.grwchemsampleCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends the grwchemsampleRequest array as one batch. The array is referenced, not copied.
        ''' </summary>
        Public Function grwchemsampleCUD(ByVal grwchemsampleRequest() As JupiterUtilities3.PCJupiterXLTest.grwchemsampleRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.grwchemsampleCUDRequest = New JupiterUtilities3.PCJupiterXLTest.grwchemsampleCUDRequest()
            inValue.grwchemsampleRequest = grwchemsampleRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.grwchemsampleCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).grwchemsampleCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_grwchemsampleCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.grwchemsampleCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.grwchemsampleCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.grwchemsampleCUDAsync
            Return MyBase.Channel.grwchemsampleCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the message-level task. Await it and read totalResponse.
        ''' </summary>
        Public Function grwchemsampleCUDAsync(ByVal grwchemsampleRequest() As JupiterUtilities3.PCJupiterXLTest.grwchemsampleRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.grwchemsampleCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.grwchemsampleCUDRequest = New JupiterUtilities3.PCJupiterXLTest.grwchemsampleCUDRequest()
            inValue.grwchemsampleRequest = grwchemsampleRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).grwchemsampleCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Wrapper-typed contract member for grwsoilsampleCUD. It forwards the message untouched.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_grwsoilsampleCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.grwsoilsampleCUDRequest) As JupiterUtilities3.PCJupiterXLTest.grwsoilsampleCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.grwsoilsampleCUD
            Return MyBase.Channel.grwsoilsampleCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends the grwsoilsampleRequest array in one request message and returns only
        ''' totalResponse.
        ''' </summary>
        Public Function grwsoilsampleCUD(ByVal grwsoilsampleRequest() As JupiterUtilities3.PCJupiterXLTest.grwsoilsampleRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.grwsoilsampleCUDRequest = New JupiterUtilities3.PCJupiterXLTest.grwsoilsampleCUDRequest()
            inValue.grwsoilsampleRequest = grwsoilsampleRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.grwsoilsampleCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).grwsoilsampleCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_grwsoilsampleCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.grwsoilsampleCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.grwsoilsampleCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.grwsoilsampleCUDAsync
            Return MyBase.Channel.grwsoilsampleCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The task yields grwsoilsampleCUDResponse1, which the caller unwraps.
        ''' </summary>
        Public Function grwsoilsampleCUDAsync(ByVal grwsoilsampleRequest() As JupiterUtilities3.PCJupiterXLTest.grwsoilsampleRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.grwsoilsampleCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.grwsoilsampleCUDRequest = New JupiterUtilities3.PCJupiterXLTest.grwsoilsampleCUDRequest()
            inValue.grwsoilsampleRequest = grwsoilsampleRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).grwsoilsampleCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Wrapper-typed contract member for intakeCUD, forwarding to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_intakeCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.intakeCUDRequest) As JupiterUtilities3.PCJupiterXLTest.intakeCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.intakeCUD
            Return MyBase.Channel.intakeCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends the intakeRequest array as one batch and unwraps totalResponse. There is no
        ''' validation of the array here.
        ''' </summary>
        Public Function intakeCUD(ByVal intakeRequest() As JupiterUtilities3.PCJupiterXLTest.intakeRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.intakeCUDRequest = New JupiterUtilities3.PCJupiterXLTest.intakeCUDRequest()
            inValue.intakeRequest = intakeRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.intakeCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).intakeCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_intakeCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.intakeCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.intakeCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.intakeCUDAsync
            Return MyBase.Channel.intakeCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the message-level task rather than responseAll.
        ''' </summary>
        Public Function intakeCUDAsync(ByVal intakeRequest() As JupiterUtilities3.PCJupiterXLTest.intakeRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.intakeCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.intakeCUDRequest = New JupiterUtilities3.PCJupiterXLTest.intakeCUDRequest()
            inValue.intakeRequest = intakeRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).intakeCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Wrapper-typed contract member for lithsampCUD, hidden from default IntelliSense.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_lithsampCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.lithsampCUDRequest) As JupiterUtilities3.PCJupiterXLTest.lithsampCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.lithsampCUD
            Return MyBase.Channel.lithsampCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends the lithsampRequest array as a single request and returns only totalResponse.
        ''' </summary>
        Public Function lithsampCUD(ByVal lithsampRequest() As JupiterUtilities3.PCJupiterXLTest.lithsampRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.lithsampCUDRequest = New JupiterUtilities3.PCJupiterXLTest.lithsampCUDRequest()
            inValue.lithsampRequest = lithsampRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.lithsampCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).lithsampCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_lithsampCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.lithsampCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.lithsampCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.lithsampCUDAsync
            Return MyBase.Channel.lithsampCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' The task yields lithsampCUDResponse1. Keep the array unchanged until it completes.
        ''' </summary>
        Public Function lithsampCUDAsync(ByVal lithsampRequest() As JupiterUtilities3.PCJupiterXLTest.lithsampRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.lithsampCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.lithsampCUDRequest = New JupiterUtilities3.PCJupiterXLTest.lithsampCUDRequest()
            inValue.lithsampRequest = lithsampRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).lithsampCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Wrapper-typed contract member for lithstraCUD. Exceptions pass through unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_lithstraCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.lithstraCUDRequest) As JupiterUtilities3.PCJupiterXLTest.lithstraCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.lithstraCUD
            Return MyBase.Channel.lithstraCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends the lithstraRequest array in one request message and unwraps totalResponse.
        ''' </summary>
        Public Function lithstraCUD(ByVal lithstraRequest() As JupiterUtilities3.PCJupiterXLTest.lithstraRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.lithstraCUDRequest = New JupiterUtilities3.PCJupiterXLTest.lithstraCUDRequest()
            inValue.lithstraRequest = lithstraRequest
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.lithstraCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).lithstraCUD(inValue)
            Return retVal.totalResponse
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_lithstraCUDAsync(ByVal request As JupiterUtilities3.PCJupiterXLTest.lithstraCUDRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.lithstraCUDResponse1) Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.lithstraCUDAsync
            Return MyBase.Channel.lithstraCUDAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the message-level task for the caller to await and unwrap.
        ''' </summary>
        Public Function lithstraCUDAsync(ByVal lithstraRequest() As JupiterUtilities3.PCJupiterXLTest.lithstraRequest) As System.Threading.Tasks.Task(Of JupiterUtilities3.PCJupiterXLTest.lithstraCUDResponse1)
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.lithstraCUDRequest = New JupiterUtilities3.PCJupiterXLTest.lithstraCUDRequest()
            inValue.lithstraRequest = lithstraRequest
            Return CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).lithstraCUDAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Wrapper-typed contract member for localityCUD, forwarding to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PCJupiterXLTest_PCJupiterXL_localityCUD(ByVal request As JupiterUtilities3.PCJupiterXLTest.localityCUDRequest) As JupiterUtilities3.PCJupiterXLTest.localityCUDResponse1 Implements JupiterUtilities3.PCJupiterXLTest.PCJupiterXL.localityCUD
            Return MyBase.Channel.localityCUD(request)
        End Function
        
        ''' <summary>
        ''' Sends the localityRequest array as one batch and returns only totalResponse. Empty or
        ''' Nothing input reaches the service as given.
        ''' </summary>
        Public Function localityCUD(ByVal localityRequest() As JupiterUtilities3.PCJupiterXLTest.localityRequest) As JupiterUtilities3.PCJupiterXLTest.responseAll
            Dim inValue As JupiterUtilities3.PCJupiterXLTest.localityCUDRequest = New JupiterUtilities3.PCJupiterXLTest.localityCUDRequest()
            inValue.localityRequest = localityRequest
            ' The cast binds to the explicit member, so this overload does not call itself.
            Dim retVal As JupiterUtilities3.PCJupiterXLTest.localityCUDResponse1 = CType(Me,JupiterUtilities3.PCJupiterXLTest.PCJupiterXL).localityCUD(inValue)
            Return retVal.totalResponse
        End Function
    End Class
End Namespace
