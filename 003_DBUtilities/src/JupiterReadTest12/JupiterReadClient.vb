' Wraps a remote read service in a typed client: each operation packs its arguments into a request
' message object, sends it over the WCF channel that ClientBase manages, and hands back the
' payload of the reply. Operations come in pairs. One method takes and returns the whole request
' and response messages and forwards them straight to MyBase.Channel. The other takes plain
' arguments, builds the request, calls its partner through the JupiterRead interface and unwraps
' the [return] member. The channel belongs to the ClientBase instance, so every call on one client
' object shares it and follows the ClientBase lifecycle of open, use, then Close or Abort. No
' method keeps client-side state between calls; each result depends only on its arguments and the
' remote reply.
Option Strict On
Option Explicit On


Namespace JupiterReadTest12

    ''' <summary>
    ''' Typed client for the JupiterRead contract. ClientBase supplies the channel, the
    ''' configuration lookup and the lifecycle, and this class adds one message-level method per
    ''' operation plus a plain-argument overload. DebuggerStepThrough makes the debugger step over
    ''' these members instead of into them. Because the class itself implements JupiterRead, an
    ''' instance can be passed to any code typed against the interface, and that code then reaches
    ''' the message-level methods. ClientBase does not reopen a channel that has entered the Faulted
    ''' state, so such an instance has to be aborted and replaced.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class JupiterReadClient
        Inherits System.ServiceModel.ClientBase(Of DBUtilities.JupiterReadTest12.JupiterRead)
        Implements DBUtilities.JupiterReadTest12.JupiterRead
        
        ''' <summary>
        ''' Uses the one client endpoint in the application configuration whose contract matches
        ''' JupiterRead. ClientBase throws InvalidOperationException when it finds no such endpoint
        ''' or more than one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Picks the client endpoint element with this name from configuration and takes both
        ''' binding and address from it. A name with no matching element makes ClientBase throw at
        ''' construction.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' The binding comes from the named configuration endpoint, while this string replaces the
        ''' configured address, so the same named entry can be used against different addresses. The
        ''' string is turned into an EndpointAddress and must parse as an absolute URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string overload, but takes an EndpointAddress that the caller has already
        ''' built. That object can carry more than a bare URI, such as an identity or headers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration file: binding and address are supplied in code. Settings such as
        ''' timeouts and maximum message size come only from the Binding object passed here.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Message-level half of the select pair. It implements JupiterRead.[select] under a
        ''' prefixed name, so code holding the interface lands here. EditorBrowsable Advanced keeps
        ''' it out of default completion lists, which steers callers to the String overload below.
        ''' The square brackets are needed because Select is a Visual Basic keyword.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_select(ByVal request As DBUtilities.JupiterReadTest12.selectRequest) As DBUtilities.JupiterReadTest12.selectResponse1 Implements DBUtilities.JupiterReadTest12.JupiterRead.[select]
            ' MyBase.Channel is the proxy ClientBase builds for the contract, and the first call
            ' opens it if Open was not called explicitly. Transport errors, timeouts and service
            ' faults surface here as exceptions. A communication failure leaves the whole client
            ' in the Faulted state, so later calls on the same instance fail too.
            Return MyBase.Channel.[select](request)
        End Function
        
        ''' <summary>
        ''' Takes the SQL text, wraps it in a selectRequest, sends it, and returns the single
        ''' selectResult from the reply rather than an array.
        ''' </summary>
        Public Function [select](ByVal sql As String) As DBUtilities.JupiterReadTest12.selectResult
            ' A fresh request object is built on every call, so no request state is shared between
            ' calls on one client.
            Dim inValue As DBUtilities.JupiterReadTest12.selectRequest = New DBUtilities.JupiterReadTest12.selectRequest
            ' The text goes into the request exactly as given; Nothing or an empty string is
            ' passed on to the service unchanged.
            inValue.sql = sql
            ' The cast to JupiterRead is what reaches the message-level method. The class has no
            ' [select] overload taking a selectRequest, so under Option Strict the call would not
            ' compile without going through the interface, which dispatches to
            ' JupiterReadTest12_JupiterRead_select.
            Dim retVal As DBUtilities.JupiterReadTest12.selectResponse1 = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).[select](inValue)
            ' Unwraps the payload field of the reply message. If the reply object itself were
            ' Nothing this line would throw NullReferenceException; a Nothing payload is simply
            ' returned.
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Unlike the select pair, this message-level method keeps the interface member's own name.
        ''' The compiler tells it apart from the parameterless overload below by its
        ''' getMapSheetRequest parameter.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getMapSheet(ByVal request As DBUtilities.JupiterReadTest12.getMapSheetRequest) As DBUtilities.JupiterReadTest12.getMapSheetResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getMapSheet
            Return MyBase.Channel.getMapSheet(request)
        End Function
        
        ''' <summary>
        ''' Takes no arguments, so the request is sent empty. The reply's mapSheet array is returned
        ''' as deserialized, with no substitution of an empty array for Nothing.
        ''' </summary>
        Public Function getMapSheet() As DBUtilities.JupiterReadTest12.mapSheet()
            Dim inValue As DBUtilities.JupiterReadTest12.getMapSheetRequest = New DBUtilities.JupiterReadTest12.getMapSheetRequest
            ' Even though both methods share one name, CType(Me, JupiterRead) makes this call bind
            ' to the interface member, which is implemented by the request-taking getMapSheet
            ' above.
            Dim retVal As DBUtilities.JupiterReadTest12.getMapSheetResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getMapSheet(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Implements JupiterRead.getLithsamp under a prefixed name. Code that needs the whole
        ''' getLithsampResponse rather than just its array can call this name directly or go through
        ''' the interface.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getLithsamp(ByVal request As DBUtilities.JupiterReadTest12.getLithsampRequest) As DBUtilities.JupiterReadTest12.getLithsampResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getLithsamp
            Return MyBase.Channel.getLithsamp(request)
        End Function
        
        ''' <summary>
        ''' Keyed by a boreholeNo string: the overload sets that one request field, sends it and
        ''' returns the lithSamp array held in the reply. For example, getLithsamp(b) builds one
        ''' getLithsampRequest with boreholeNo = b and makes exactly one round trip.
        ''' </summary>
        Public Function getLithsamp(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.lithSamp()
            Dim inValue As DBUtilities.JupiterReadTest12.getLithsampRequest = New DBUtilities.JupiterReadTest12.getLithsampRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getLithsampResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getLithsamp(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getWatlevMp; it hands the request to the channel
        ''' untouched.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getWatlevMp(ByVal request As DBUtilities.JupiterReadTest12.getWatlevMpRequest) As DBUtilities.JupiterReadTest12.getWatlevMpResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getWatlevMp
            Return MyBase.Channel.getWatlevMp(request)
        End Function
        
        ''' <summary>
        ''' Returns watlevMp elements for a boreholeNo. getWatlevMpIntake further down returns the
        ''' same element type but also sends an intakeNo, so results of both calls can go through
        ''' the same downstream code.
        ''' </summary>
        Public Function getWatlevMp(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.watlevMp()
            Dim inValue As DBUtilities.JupiterReadTest12.getWatlevMpRequest = New DBUtilities.JupiterReadTest12.getWatlevMpRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getWatlevMpResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getWatlevMp(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getDrilMeth.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getDrilMeth(ByVal request As DBUtilities.JupiterReadTest12.getDrilMethRequest) As DBUtilities.JupiterReadTest12.getDrilMethResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getDrilMeth
            Return MyBase.Channel.getDrilMeth(request)
        End Function
        
        ''' <summary>
        ''' Single-string lookup returning drilMeth(). The boreholeNo value is not trimmed or
        ''' checked here, so any form the service expects has to be applied by the caller first.
        ''' </summary>
        Public Function getDrilMeth(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.drilMeth()
            Dim inValue As DBUtilities.JupiterReadTest12.getDrilMethRequest = New DBUtilities.JupiterReadTest12.getDrilMethRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getDrilMethResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getDrilMeth(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getGravPack; as with its neighbours, the request
        ''' reaches the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getGravPack(ByVal request As DBUtilities.JupiterReadTest12.getGravPackRequest) As DBUtilities.JupiterReadTest12.getGravPackResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getGravPack
            Return MyBase.Channel.getGravPack(request)
        End Function
        
        ''' <summary>
        ''' Same boreholeNo-only shape as getDrilMeth, returning gravPack(), with one new
        ''' getGravPackRequest per call.
        ''' </summary>
        Public Function getGravPack(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.gravPack()
            Dim inValue As DBUtilities.JupiterReadTest12.getGravPackRequest = New DBUtilities.JupiterReadTest12.getGravPackRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getGravPackResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getGravPack(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getGrout. getAbandGrout further down is a
        ''' separate operation with its own request and response types.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getGrout(ByVal request As DBUtilities.JupiterReadTest12.getGroutRequest) As DBUtilities.JupiterReadTest12.getGroutResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getGrout
            Return MyBase.Channel.getGrout(request)
        End Function
        
        ''' <summary>
        ''' Returns the grout array for a boreholeNo exactly as the reply carries it.
        ''' </summary>
        Public Function getGrout(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.grout()
            Dim inValue As DBUtilities.JupiterReadTest12.getGroutRequest = New DBUtilities.JupiterReadTest12.getGroutRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getGroutResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getGrout(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getPumping.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getPumping(ByVal request As DBUtilities.JupiterReadTest12.getPumpingRequest) As DBUtilities.JupiterReadTest12.getPumpingResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getPumping
            Return MyBase.Channel.getPumping(request)
        End Function
        
        ''' <summary>
        ''' boreholeNo-only counterpart of getPumpingIntake. Both return pumping(), but this
        ''' overload sets only boreholeNo on its request.
        ''' </summary>
        Public Function getPumping(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.pumping()
            Dim inValue As DBUtilities.JupiterReadTest12.getPumpingRequest = New DBUtilities.JupiterReadTest12.getPumpingRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getPumpingResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getPumping(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getCasing.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getCasing(ByVal request As DBUtilities.JupiterReadTest12.getCasingRequest) As DBUtilities.JupiterReadTest12.getCasingResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getCasing
            Return MyBase.Channel.getCasing(request)
        End Function
        
        ''' <summary>
        ''' Fetches the casing array for one boreholeNo in a single round trip.
        ''' </summary>
        Public Function getCasing(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.casing()
            Dim inValue As DBUtilities.JupiterReadTest12.getCasingRequest = New DBUtilities.JupiterReadTest12.getCasingRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getCasingResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getCasing(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getDeposEnv.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getDeposEnv(ByVal request As DBUtilities.JupiterReadTest12.getDeposEnvRequest) As DBUtilities.JupiterReadTest12.getDeposEnvResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getDeposEnv
            Return MyBase.Channel.getDeposEnv(request)
        End Function
        
        ''' <summary>
        ''' Returns deposEnv() for a boreholeNo. Nothing is caught here, so a failed call reaches
        ''' the caller as an exception, not as an empty array.
        ''' </summary>
        Public Function getDeposEnv(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.deposEnv()
            Dim inValue As DBUtilities.JupiterReadTest12.getDeposEnvRequest = New DBUtilities.JupiterReadTest12.getDeposEnvRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getDeposEnvResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getDeposEnv(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getClimstra.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getClimstra(ByVal request As DBUtilities.JupiterReadTest12.getClimstraRequest) As DBUtilities.JupiterReadTest12.getClimstraResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getClimstra
            Return MyBase.Channel.getClimstra(request)
        End Function
        
        ''' <summary>
        ''' Returns climStra() for a boreholeNo. getBiostra, getLithstra and getChrostra have the
        ''' same boreholeNo shape, each with its own element type.
        ''' </summary>
        Public Function getClimstra(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.climStra()
            Dim inValue As DBUtilities.JupiterReadTest12.getClimstraRequest = New DBUtilities.JupiterReadTest12.getClimstraRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getClimstraResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getClimstra(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getIntake.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getIntake(ByVal request As DBUtilities.JupiterReadTest12.getIntakeRequest) As DBUtilities.JupiterReadTest12.getIntakeResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getIntake
            Return MyBase.Channel.getIntake(request)
        End Function
        
        ''' <summary>
        ''' Returns the intake array for a boreholeNo. The intakeNo taken by getWatlevMpIntake and
        ''' getPumpingIntake (IntakeNo in getWatlevelIntake) is an Integer the caller supplies;
        ''' nothing in this class links it to these records.
        ''' </summary>
        Public Function getIntake(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.intake()
            Dim inValue As DBUtilities.JupiterReadTest12.getIntakeRequest = New DBUtilities.JupiterReadTest12.getIntakeRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getIntakeResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getIntake(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getJupFieDe, one of the two operations keyed by a
        ''' table name rather than by a borehole or an ID.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getJupFieDe(ByVal request As DBUtilities.JupiterReadTest12.getJupFieDeRequest) As DBUtilities.JupiterReadTest12.getJupFieDeResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getJupFieDe
            Return MyBase.Channel.getJupFieDe(request)
        End Function
        
        ''' <summary>
        ''' Sends tableName unchanged. Any case or spelling rules for the name are left to the
        ''' service; none are applied here.
        ''' </summary>
        Public Function getJupFieDe(ByVal tableName As String) As DBUtilities.JupiterReadTest12.jupFieDe()
            Dim inValue As DBUtilities.JupiterReadTest12.getJupFieDeRequest = New DBUtilities.JupiterReadTest12.getJupFieDeRequest
            inValue.tableName = tableName
            Dim retVal As DBUtilities.JupiterReadTest12.getJupFieDeResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getJupFieDe(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getJupField.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getJupField(ByVal request As DBUtilities.JupiterReadTest12.getJupFieldRequest) As DBUtilities.JupiterReadTest12.getJupFieldResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getJupField
            Return MyBase.Channel.getJupField(request)
        End Function
        
        ''' <summary>
        ''' Same tableName shape as getJupFieDe but returns jupField(). Each call is its own round
        ''' trip, so fetching both for one table costs two requests.
        ''' </summary>
        Public Function getJupField(ByVal tableName As String) As DBUtilities.JupiterReadTest12.jupField()
            Dim inValue As DBUtilities.JupiterReadTest12.getJupFieldRequest = New DBUtilities.JupiterReadTest12.getJupFieldRequest
            inValue.tableName = tableName
            Dim retVal As DBUtilities.JupiterReadTest12.getJupFieldResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getJupField(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' This message-level method keeps the interface name. It and the parameterless overload
        ''' below differ only in their parameter lists, which is enough for overload resolution.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getJupHeaDe(ByVal request As DBUtilities.JupiterReadTest12.getJupHeaDeRequest) As DBUtilities.JupiterReadTest12.getJupHeaDeResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getJupHeaDe
            ' The request is forwarded as received; even the empty request built by the overload
            ' below goes over the wire as a full message.
            Return MyBase.Channel.getJupHeaDe(request)
        End Function
        
        ''' <summary>
        ''' Sends an empty getJupHeaDeRequest and returns the jupHeaDe array. The getJupHeadr,
        ''' getJupHiera, getJupTabDe, getJupTable, getLimitList, getRckSymCo, getCodeType,
        ''' getMunicipality2007 and getCompoundList pairs further down have the same shape.
        ''' </summary>
        Public Function getJupHeaDe() As DBUtilities.JupiterReadTest12.jupHeaDe()
            Dim inValue As DBUtilities.JupiterReadTest12.getJupHeaDeRequest = New DBUtilities.JupiterReadTest12.getJupHeaDeRequest
            Dim retVal As DBUtilities.JupiterReadTest12.getJupHeaDeResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getJupHeaDe(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Interface-named message form for getJupHeadr. Overload resolution picks it over the
        ''' method below whenever the argument is a getJupHeadrRequest.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getJupHeadr(ByVal request As DBUtilities.JupiterReadTest12.getJupHeadrRequest) As DBUtilities.JupiterReadTest12.getJupHeadrResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getJupHeadr
            Return MyBase.Channel.getJupHeadr(request)
        End Function
        
        ''' <summary>
        ''' Returns jupHeadr(). The whole result arrives in one reply message, so it must fit within
        ''' the binding's MaxReceivedMessageSize; a larger reply makes the channel throw instead of
        ''' returning.
        ''' </summary>
        Public Function getJupHeadr() As DBUtilities.JupiterReadTest12.jupHeadr()
            Dim inValue As DBUtilities.JupiterReadTest12.getJupHeadrRequest = New DBUtilities.JupiterReadTest12.getJupHeadrRequest
            Dim retVal As DBUtilities.JupiterReadTest12.getJupHeadrResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getJupHeadr(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Interface-named message form for getJupHiera.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getJupHiera(ByVal request As DBUtilities.JupiterReadTest12.getJupHieraRequest) As DBUtilities.JupiterReadTest12.getJupHieraResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getJupHiera
            Return MyBase.Channel.getJupHiera(request)
        End Function
        
        ''' <summary>
        ''' Parameterless list call returning jupHiera(). Like the other list calls, a reply larger
        ''' than the binding's MaxReceivedMessageSize makes the channel throw.
        ''' </summary>
        Public Function getJupHiera() As DBUtilities.JupiterReadTest12.jupHiera()
            Dim inValue As DBUtilities.JupiterReadTest12.getJupHieraRequest = New DBUtilities.JupiterReadTest12.getJupHieraRequest
            Dim retVal As DBUtilities.JupiterReadTest12.getJupHieraResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getJupHiera(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Interface-named message form for getJupTabDe.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getJupTabDe(ByVal request As DBUtilities.JupiterReadTest12.getJupTabDeRequest) As DBUtilities.JupiterReadTest12.getJupTabDeResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getJupTabDe
            Return MyBase.Channel.getJupTabDe(request)
        End Function
        
        ''' <summary>
        ''' Returns jupTabDe() from an empty request.
        ''' </summary>
        Public Function getJupTabDe() As DBUtilities.JupiterReadTest12.jupTabDe()
            Dim inValue As DBUtilities.JupiterReadTest12.getJupTabDeRequest = New DBUtilities.JupiterReadTest12.getJupTabDeRequest
            Dim retVal As DBUtilities.JupiterReadTest12.getJupTabDeResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getJupTabDe(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Interface-named message form for getJupTable.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getJupTable(ByVal request As DBUtilities.JupiterReadTest12.getJupTableRequest) As DBUtilities.JupiterReadTest12.getJupTableResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getJupTable
            Return MyBase.Channel.getJupTable(request)
        End Function
        
        ''' <summary>
        ''' Returns jupTable() from an empty request. getJupField and getJupFieDe need a tableName
        ''' string, which the caller supplies separately.
        ''' </summary>
        Public Function getJupTable() As DBUtilities.JupiterReadTest12.jupTable()
            Dim inValue As DBUtilities.JupiterReadTest12.getJupTableRequest = New DBUtilities.JupiterReadTest12.getJupTableRequest
            Dim retVal As DBUtilities.JupiterReadTest12.getJupTableResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getJupTable(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Interface-named message form for getLimitList.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getLimitList(ByVal request As DBUtilities.JupiterReadTest12.getLimitListRequest) As DBUtilities.JupiterReadTest12.getLimitListResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getLimitList
            Return MyBase.Channel.getLimitList(request)
        End Function
        
        ''' <summary>
        ''' Returns limitList() from an empty request, in one reply.
        ''' </summary>
        Public Function getLimitList() As DBUtilities.JupiterReadTest12.limitList()
            Dim inValue As DBUtilities.JupiterReadTest12.getLimitListRequest = New DBUtilities.JupiterReadTest12.getLimitListRequest
            Dim retVal As DBUtilities.JupiterReadTest12.getLimitListResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getLimitList(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getBiostra.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getBiostra(ByVal request As DBUtilities.JupiterReadTest12.getBiostraRequest) As DBUtilities.JupiterReadTest12.getBiostraResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getBiostra
            Return MyBase.Channel.getBiostra(request)
        End Function
        
        ''' <summary>
        ''' Returns bioStra() for a boreholeNo.
        ''' </summary>
        Public Function getBiostra(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.bioStra()
            Dim inValue As DBUtilities.JupiterReadTest12.getBiostraRequest = New DBUtilities.JupiterReadTest12.getBiostraRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getBiostraResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getBiostra(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Interface-named message form for getRckSymCo.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getRckSymCo(ByVal request As DBUtilities.JupiterReadTest12.getRckSymCoRequest) As DBUtilities.JupiterReadTest12.getRckSymCoResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getRckSymCo
            Return MyBase.Channel.getRckSymCo(request)
        End Function
        
        ''' <summary>
        ''' Returns rckSymCo() from an empty request.
        ''' </summary>
        Public Function getRckSymCo() As DBUtilities.JupiterReadTest12.rckSymCo()
            Dim inValue As DBUtilities.JupiterReadTest12.getRckSymCoRequest = New DBUtilities.JupiterReadTest12.getRckSymCoRequest
            Dim retVal As DBUtilities.JupiterReadTest12.getRckSymCoResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getRckSymCo(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Interface-named message form for getRecovery. The two-argument overload below has a
        ''' different parameter list, so the plain name serves both.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getRecovery(ByVal request As DBUtilities.JupiterReadTest12.getRecoveryRequest) As DBUtilities.JupiterReadTest12.getRecoveryResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getRecovery
            ' Forwards the request with both of its keys exactly as the caller set them.
            Return MyBase.Channel.getRecovery(request)
        End Function
        
        ''' <summary>
        ''' Takes two keys, the borehole string and a pumpingNo. For example, getRecovery(b, 2)
        ''' builds one getRecoveryRequest with boreholeNo = b and pumpingNo = 2, then returns the
        ''' recovery array from the single reply.
        ''' </summary>
        Public Function getRecovery(ByVal boreholeNo As String, ByVal pumpingNo As Integer) As DBUtilities.JupiterReadTest12.recovery()
            Dim inValue As DBUtilities.JupiterReadTest12.getRecoveryRequest = New DBUtilities.JupiterReadTest12.getRecoveryRequest
            inValue.boreholeNo = boreholeNo
            ' An Integer cannot be Nothing, so pumpingNo is always set on the request; 0 is set
            ' like any other value.
            inValue.pumpingNo = pumpingNo
            Dim retVal As DBUtilities.JupiterReadTest12.getRecoveryResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getRecovery(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getBorhDiam.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getBorhDiam(ByVal request As DBUtilities.JupiterReadTest12.getBorhDiamRequest) As DBUtilities.JupiterReadTest12.getBorhDiamResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getBorhDiam
            Return MyBase.Channel.getBorhDiam(request)
        End Function
        
        ''' <summary>
        ''' Returns borhDiam() for a boreholeNo.
        ''' </summary>
        Public Function getBorhDiam(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.borhDiam()
            Dim inValue As DBUtilities.JupiterReadTest12.getBorhDiamRequest = New DBUtilities.JupiterReadTest12.getBorhDiamRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getBorhDiamResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getBorhDiam(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getBorhRema.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getBorhRema(ByVal request As DBUtilities.JupiterReadTest12.getBorhRemaRequest) As DBUtilities.JupiterReadTest12.getBorhRemaResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getBorhRema
            Return MyBase.Channel.getBorhRema(request)
        End Function
        
        ''' <summary>
        ''' Returns borhRema() for a boreholeNo.
        ''' </summary>
        Public Function getBorhRema(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.borhRema()
            Dim inValue As DBUtilities.JupiterReadTest12.getBorhRemaRequest = New DBUtilities.JupiterReadTest12.getBorhRemaRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getBorhRemaResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getBorhRema(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getWatlevel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getWatlevel(ByVal request As DBUtilities.JupiterReadTest12.getWatlevelRequest) As DBUtilities.JupiterReadTest12.getWatlevelResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getWatlevel
            Return MyBase.Channel.getWatlevel(request)
        End Function
        
        ''' <summary>
        ''' boreholeNo-only counterpart of getWatlevelIntake. Both return watlevel(), so their
        ''' results can be handled alike.
        ''' </summary>
        Public Function getWatlevel(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.watlevel()
            Dim inValue As DBUtilities.JupiterReadTest12.getWatlevelRequest = New DBUtilities.JupiterReadTest12.getWatlevelRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getWatlevelResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getWatlevel(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getWRRExport, the first of the operations keyed
        ''' by an Integer plantID.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getWRRExport(ByVal request As DBUtilities.JupiterReadTest12.getWRRExportRequest) As DBUtilities.JupiterReadTest12.getWRRExportResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getWRRExport
            Return MyBase.Channel.getWRRExport(request)
        End Function
        
        ''' <summary>
        ''' Sets plantID and returns wrrExport(). getWRRSupply, getWRRCatchment, getWRRFeeBill,
        ''' getWRRWatCourInflu, getPlantDoc, getMeasuringStation, getTreatmentPlant, getCatchPerms
        ''' and several DRW operations take the same Integer plantID key.
        ''' </summary>
        Public Function getWRRExport(ByVal plantID As Integer) As DBUtilities.JupiterReadTest12.wrrExport()
            Dim inValue As DBUtilities.JupiterReadTest12.getWRRExportRequest = New DBUtilities.JupiterReadTest12.getWRRExportRequest
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterReadTest12.getWRRExportResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getWRRExport(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getWRRSupply.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getWRRSupply(ByVal request As DBUtilities.JupiterReadTest12.getWRRSupplyRequest) As DBUtilities.JupiterReadTest12.getWRRSupplyResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getWRRSupply
            Return MyBase.Channel.getWRRSupply(request)
        End Function
        
        ''' <summary>
        ''' Returns wrrSupply() for a plantID. Each call is one round trip, so querying one plantID
        ''' through several of these operations costs one request each.
        ''' </summary>
        Public Function getWRRSupply(ByVal plantID As Integer) As DBUtilities.JupiterReadTest12.wrrSupply()
            Dim inValue As DBUtilities.JupiterReadTest12.getWRRSupplyRequest = New DBUtilities.JupiterReadTest12.getWRRSupplyRequest
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterReadTest12.getWRRSupplyResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getWRRSupply(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getLithstra. It is a separate operation from
        ''' getLithsamp, with its own request and element types.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getLithstra(ByVal request As DBUtilities.JupiterReadTest12.getLithstraRequest) As DBUtilities.JupiterReadTest12.getLithstraResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getLithstra
            Return MyBase.Channel.getLithstra(request)
        End Function
        
        ''' <summary>
        ''' Returns lithstra() for a boreholeNo.
        ''' </summary>
        Public Function getLithstra(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.lithstra()
            Dim inValue As DBUtilities.JupiterReadTest12.getLithstraRequest = New DBUtilities.JupiterReadTest12.getLithstraRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getLithstraResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getLithstra(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getDischarg.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getDischarg(ByVal request As DBUtilities.JupiterReadTest12.getDischargRequest) As DBUtilities.JupiterReadTest12.getDischargResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getDischarg
            Return MyBase.Channel.getDischarg(request)
        End Function
        
        ''' <summary>
        ''' Returns discharg() for a boreholeNo.
        ''' </summary>
        Public Function getDischarg(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.discharg()
            Dim inValue As DBUtilities.JupiterReadTest12.getDischargRequest = New DBUtilities.JupiterReadTest12.getDischargRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getDischargResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getDischarg(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getRenaBorh.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getRenaBorh(ByVal request As DBUtilities.JupiterReadTest12.getRenaBorhRequest) As DBUtilities.JupiterReadTest12.getRenaBorhResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getRenaBorh
            Return MyBase.Channel.getRenaBorh(request)
        End Function
        
        ''' <summary>
        ''' Returns renaBorh() for a boreholeNo.
        ''' </summary>
        Public Function getRenaBorh(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.renaBorh()
            Dim inValue As DBUtilities.JupiterReadTest12.getRenaBorhRequest = New DBUtilities.JupiterReadTest12.getRenaBorhRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getRenaBorhResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getRenaBorh(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getScreen.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getScreen(ByVal request As DBUtilities.JupiterReadTest12.getScreenRequest) As DBUtilities.JupiterReadTest12.getScreenResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getScreen
            Return MyBase.Channel.getScreen(request)
        End Function
        
        ''' <summary>
        ''' Returns the screen array for a boreholeNo.
        ''' </summary>
        Public Function getScreen(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.screen()
            Dim inValue As DBUtilities.JupiterReadTest12.getScreenRequest = New DBUtilities.JupiterReadTest12.getScreenRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getScreenResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getScreen(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getSECSample.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getSECSample(ByVal request As DBUtilities.JupiterReadTest12.getSECSampleRequest) As DBUtilities.JupiterReadTest12.getSECSampleResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getSECSample
            Return MyBase.Channel.getSECSample(request)
        End Function
        
        ''' <summary>
        ''' Returns secSample() for a boreholeNo. getSECAnalysis and getSECSampleMix take Integer
        ''' IDs instead, which the caller has to supply.
        ''' </summary>
        Public Function getSECSample(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.secSample()
            Dim inValue As DBUtilities.JupiterReadTest12.getSECSampleRequest = New DBUtilities.JupiterReadTest12.getSECSampleRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getSECSampleResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getSECSample(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getStoreDoc.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getStoreDoc(ByVal request As DBUtilities.JupiterReadTest12.getStoreDocRequest) As DBUtilities.JupiterReadTest12.getStoreDocResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getStoreDoc
            Return MyBase.Channel.getStoreDoc(request)
        End Function
        
        ''' <summary>
        ''' Keyed by an Integer fileID; returns storeDoc() as deserialized.
        ''' </summary>
        Public Function getStoreDoc(ByVal fileID As Integer) As DBUtilities.JupiterReadTest12.storeDoc()
            Dim inValue As DBUtilities.JupiterReadTest12.getStoreDocRequest = New DBUtilities.JupiterReadTest12.getStoreDocRequest
            inValue.fileID = fileID
            Dim retVal As DBUtilities.JupiterReadTest12.getStoreDocResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getStoreDoc(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getChrostra.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getChrostra(ByVal request As DBUtilities.JupiterReadTest12.getChrostraRequest) As DBUtilities.JupiterReadTest12.getChrostraResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getChrostra
            Return MyBase.Channel.getChrostra(request)
        End Function
        
        ''' <summary>
        ''' Returns chroStra() for a boreholeNo.
        ''' </summary>
        Public Function getChrostra(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.chroStra()
            Dim inValue As DBUtilities.JupiterReadTest12.getChrostraRequest = New DBUtilities.JupiterReadTest12.getChrostraRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getChrostraResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getChrostra(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getBoreDoc.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getBoreDoc(ByVal request As DBUtilities.JupiterReadTest12.getBoreDocRequest) As DBUtilities.JupiterReadTest12.getBoreDocResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getBoreDoc
            Return MyBase.Channel.getBoreDoc(request)
        End Function
        
        ''' <summary>
        ''' Returns boreDoc() for a boreholeNo. getPlantDoc and getStoreDoc return their own element
        ''' types keyed by Integer IDs instead.
        ''' </summary>
        Public Function getBoreDoc(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.boreDoc()
            Dim inValue As DBUtilities.JupiterReadTest12.getBoreDocRequest = New DBUtilities.JupiterReadTest12.getBoreDocRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getBoreDocResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getBoreDoc(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Interface-named message form for getCodeType, told apart from the method below by its
        ''' request parameter.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getCodeType(ByVal request As DBUtilities.JupiterReadTest12.getCodeTypeRequest) As DBUtilities.JupiterReadTest12.getCodeTypeResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getCodeType
            Return MyBase.Channel.getCodeType(request)
        End Function
        
        ''' <summary>
        ''' Returns codeType() from an empty request. getCode below takes an Integer codeTypeNo
        ''' instead.
        ''' </summary>
        Public Function getCodeType() As DBUtilities.JupiterReadTest12.codeType()
            Dim inValue As DBUtilities.JupiterReadTest12.getCodeTypeRequest = New DBUtilities.JupiterReadTest12.getCodeTypeRequest
            Dim retVal As DBUtilities.JupiterReadTest12.getCodeTypeResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getCodeType(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getOuttake.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getOuttake(ByVal request As DBUtilities.JupiterReadTest12.getOuttakeRequest) As DBUtilities.JupiterReadTest12.getOuttakeResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getOuttake
            Return MyBase.Channel.getOuttake(request)
        End Function
        
        ''' <summary>
        ''' Returns outtake() for a boreholeNo.
        ''' </summary>
        Public Function getOuttake(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.outtake()
            Dim inValue As DBUtilities.JupiterReadTest12.getOuttakeRequest = New DBUtilities.JupiterReadTest12.getOuttakeRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getOuttakeResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getOuttake(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getPlantDoc.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getPlantDoc(ByVal request As DBUtilities.JupiterReadTest12.getPlantDocRequest) As DBUtilities.JupiterReadTest12.getPlantDocResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getPlantDoc
            Return MyBase.Channel.getPlantDoc(request)
        End Function
        
        ''' <summary>
        ''' Returns plantDoc() for a plantID.
        ''' </summary>
        Public Function getPlantDoc(ByVal plantID As Integer) As DBUtilities.JupiterReadTest12.plantDoc()
            Dim inValue As DBUtilities.JupiterReadTest12.getPlantDocRequest = New DBUtilities.JupiterReadTest12.getPlantDocRequest
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterReadTest12.getPlantDocResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getPlantDoc(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getCatchPerm. Its response type is
        ''' getCatchPermResponse1, and the payload is one catchPerm rather than an array.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getCatchPerm(ByVal request As DBUtilities.JupiterReadTest12.getCatchPermRequest) As DBUtilities.JupiterReadTest12.getCatchPermResponse1 Implements DBUtilities.JupiterReadTest12.JupiterRead.getCatchPerm
            Return MyBase.Channel.getCatchPerm(request)
        End Function
        
        ''' <summary>
        ''' Single-object lookup by permissionID: the result is one catchPerm, or Nothing if the
        ''' reply holds none, so callers test for Nothing rather than for an empty array.
        ''' getCatchPerms below returns an array of the same type keyed by plantID.
        ''' </summary>
        Public Function getCatchPerm(ByVal permissionID As Integer) As DBUtilities.JupiterReadTest12.catchPerm
            Dim inValue As DBUtilities.JupiterReadTest12.getCatchPermRequest = New DBUtilities.JupiterReadTest12.getCatchPermRequest
            inValue.permissionID = permissionID
            Dim retVal As DBUtilities.JupiterReadTest12.getCatchPermResponse1 = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getCatchPerm(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getDRWFirm, again with a response type ending in
        ''' 1 and a single-object payload.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getDRWFirm(ByVal request As DBUtilities.JupiterReadTest12.getDRWFirmRequest) As DBUtilities.JupiterReadTest12.getDRWFirmResponse1 Implements DBUtilities.JupiterReadTest12.JupiterRead.getDRWFirm
            Return MyBase.Channel.getDRWFirm(request)
        End Function
        
        ''' <summary>
        ''' Returns one drwFirm for a firmID. getDRWFirmRef, keyed by plantID, returns an array of a
        ''' different type, drwFirmRef.
        ''' </summary>
        Public Function getDRWFirm(ByVal firmID As Integer) As DBUtilities.JupiterReadTest12.drwFirm
            Dim inValue As DBUtilities.JupiterReadTest12.getDRWFirmRequest = New DBUtilities.JupiterReadTest12.getDRWFirmRequest
            inValue.firmID = firmID
            Dim retVal As DBUtilities.JupiterReadTest12.getDRWFirmResponse1 = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getDRWFirm(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getCode.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getCode(ByVal request As DBUtilities.JupiterReadTest12.getCodeRequest) As DBUtilities.JupiterReadTest12.getCodeResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getCode
            Return MyBase.Channel.getCode(request)
        End Function
        
        ''' <summary>
        ''' Keyed by an Integer codeTypeNo; returns code() from the reply.
        ''' </summary>
        Public Function getCode(ByVal codeTypeNo As Integer) As DBUtilities.JupiterReadTest12.code()
            Dim inValue As DBUtilities.JupiterReadTest12.getCodeRequest = New DBUtilities.JupiterReadTest12.getCodeRequest
            inValue.codeTypeNo = codeTypeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getCodeResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getCode(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getMeasuringStation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getMeasuringStation(ByVal request As DBUtilities.JupiterReadTest12.getMeasuringStationRequest) As DBUtilities.JupiterReadTest12.getMeasuringStationResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getMeasuringStation
            Return MyBase.Channel.getMeasuringStation(request)
        End Function
        
        ''' <summary>
        ''' Returns measuringStation() for a plantID.
        ''' </summary>
        Public Function getMeasuringStation(ByVal plantID As Integer) As DBUtilities.JupiterReadTest12.measuringStation()
            Dim inValue As DBUtilities.JupiterReadTest12.getMeasuringStationRequest = New DBUtilities.JupiterReadTest12.getMeasuringStationRequest
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterReadTest12.getMeasuringStationResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getMeasuringStation(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Interface-named message form for getMunicipality2007.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getMunicipality2007(ByVal request As DBUtilities.JupiterReadTest12.getMunicipality2007Request) As DBUtilities.JupiterReadTest12.getMunicipality2007Response Implements DBUtilities.JupiterReadTest12.JupiterRead.getMunicipality2007
            Return MyBase.Channel.getMunicipality2007(request)
        End Function
        
        ''' <summary>
        ''' Returns municipality2007() from an empty request.
        ''' </summary>
        Public Function getMunicipality2007() As DBUtilities.JupiterReadTest12.municipality2007()
            Dim inValue As DBUtilities.JupiterReadTest12.getMunicipality2007Request = New DBUtilities.JupiterReadTest12.getMunicipality2007Request
            Dim retVal As DBUtilities.JupiterReadTest12.getMunicipality2007Response = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getMunicipality2007(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Interface-named message form for getWatlevMpIntake. The two-argument overload below has
        ''' a different signature, so both share the plain name.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getWatlevMpIntake(ByVal request As DBUtilities.JupiterReadTest12.getWatlevMpIntakeRequest) As DBUtilities.JupiterReadTest12.getWatlevMpIntakeResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getWatlevMpIntake
            Return MyBase.Channel.getWatlevMpIntake(request)
        End Function
        
        ''' <summary>
        ''' Returns the same watlevMp element type as getWatlevMp, but the request also carries an
        ''' intakeNo. For example, getWatlevMpIntake(b, 1) sends boreholeNo = b and intakeNo = 1 in
        ''' one getWatlevMpIntakeRequest.
        ''' </summary>
        Public Function getWatlevMpIntake(ByVal boreholeNo As String, ByVal intakeNo As Integer) As DBUtilities.JupiterReadTest12.watlevMp()
            Dim inValue As DBUtilities.JupiterReadTest12.getWatlevMpIntakeRequest = New DBUtilities.JupiterReadTest12.getWatlevMpIntakeRequest
            inValue.boreholeNo = boreholeNo
            inValue.intakeNo = intakeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getWatlevMpIntakeResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getWatlevMpIntake(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getFieldWatCond.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getFieldWatCond(ByVal request As DBUtilities.JupiterReadTest12.getFieldWatCondRequest) As DBUtilities.JupiterReadTest12.getFieldWatCondResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getFieldWatCond
            Return MyBase.Channel.getFieldWatCond(request)
        End Function
        
        ''' <summary>
        ''' Returns fieldWatCond() for a boreholeNo.
        ''' </summary>
        Public Function getFieldWatCond(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.fieldWatCond()
            Dim inValue As DBUtilities.JupiterReadTest12.getFieldWatCondRequest = New DBUtilities.JupiterReadTest12.getFieldWatCondRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getFieldWatCondResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getFieldWatCond(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getFieldWatSoilType.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getFieldWatSoilType(ByVal request As DBUtilities.JupiterReadTest12.getFieldWatSoilTypeRequest) As DBUtilities.JupiterReadTest12.getFieldWatSoilTypeResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getFieldWatSoilType
            Return MyBase.Channel.getFieldWatSoilType(request)
        End Function
        
        ''' <summary>
        ''' Returns fieldWatSoilType() for a boreholeNo. Fetching it together with getFieldWatCond
        ''' for the same borehole takes two separate round trips.
        ''' </summary>
        Public Function getFieldWatSoilType(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.fieldWatSoilType()
            Dim inValue As DBUtilities.JupiterReadTest12.getFieldWatSoilTypeRequest = New DBUtilities.JupiterReadTest12.getFieldWatSoilTypeRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getFieldWatSoilTypeResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getFieldWatSoilType(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Interface-named message form for getPumpingIntake.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getPumpingIntake(ByVal request As DBUtilities.JupiterReadTest12.getPumpingIntakeRequest) As DBUtilities.JupiterReadTest12.getPumpingIntakeResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getPumpingIntake
            Return MyBase.Channel.getPumpingIntake(request)
        End Function
        
        ''' <summary>
        ''' Two-key variant of getPumping that returns the same pumping element type. Both
        ''' boreholeNo and intakeNo are set before the single call.
        ''' </summary>
        Public Function getPumpingIntake(ByVal boreholeNo As String, ByVal intakeNo As Integer) As DBUtilities.JupiterReadTest12.pumping()
            Dim inValue As DBUtilities.JupiterReadTest12.getPumpingIntakeRequest = New DBUtilities.JupiterReadTest12.getPumpingIntakeRequest
            inValue.boreholeNo = boreholeNo
            inValue.intakeNo = intakeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getPumpingIntakeResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getPumpingIntake(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getIntakeCatchment.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getIntakeCatchment(ByVal request As DBUtilities.JupiterReadTest12.getIntakeCatchmentRequest) As DBUtilities.JupiterReadTest12.getIntakeCatchmentResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getIntakeCatchment
            Return MyBase.Channel.getIntakeCatchment(request)
        End Function
        
        ''' <summary>
        ''' Keyed by an Integer intakePlantID, which is a different request field from the plantID
        ''' used elsewhere; returns intakeCatchment().
        ''' </summary>
        Public Function getIntakeCatchment(ByVal intakePlantID As Integer) As DBUtilities.JupiterReadTest12.intakeCatchment()
            Dim inValue As DBUtilities.JupiterReadTest12.getIntakeCatchmentRequest = New DBUtilities.JupiterReadTest12.getIntakeCatchmentRequest
            inValue.intakePlantID = intakePlantID
            Dim retVal As DBUtilities.JupiterReadTest12.getIntakeCatchmentResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getIntakeCatchment(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Interface-named message form for getWatlevelIntake.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getWatlevelIntake(ByVal request As DBUtilities.JupiterReadTest12.getWatlevelIntakeRequest) As DBUtilities.JupiterReadTest12.getWatlevelIntakeResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getWatlevelIntake
            Return MyBase.Channel.getWatlevelIntake(request)
        End Function
        
        ''' <summary>
        ''' Two-key variant of getWatlevel that returns the same watlevel element type.
        ''' </summary>
        Public Function getWatlevelIntake(ByVal boreholeNo As String, ByVal IntakeNo As Integer) As DBUtilities.JupiterReadTest12.watlevel()
            Dim inValue As DBUtilities.JupiterReadTest12.getWatlevelIntakeRequest = New DBUtilities.JupiterReadTest12.getWatlevelIntakeRequest
            inValue.boreholeNo = boreholeNo
            ' The parameter and the request field are both spelled IntakeNo. VB resolves
            ' inValue.IntakeNo to the request member and the bare IntakeNo to the parameter, so
            ' the assignment works despite the shared name.
            inValue.IntakeNo = IntakeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getWatlevelIntakeResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getWatlevelIntake(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getWatLevRound. Its response type,
        ''' getWatLevRoundResponse1, carries one watLevRound.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getWatLevRound(ByVal request As DBUtilities.JupiterReadTest12.getWatLevRoundRequest) As DBUtilities.JupiterReadTest12.getWatLevRoundResponse1 Implements DBUtilities.JupiterReadTest12.JupiterRead.getWatLevRound
            Return MyBase.Channel.getWatLevRound(request)
        End Function
        
        ''' <summary>
        ''' Single-object lookup by watLevelRoundNo: callers receive one watLevRound or Nothing, not
        ''' an array.
        ''' </summary>
        Public Function getWatLevRound(ByVal watLevelRoundNo As Integer) As DBUtilities.JupiterReadTest12.watLevRound
            Dim inValue As DBUtilities.JupiterReadTest12.getWatLevRoundRequest = New DBUtilities.JupiterReadTest12.getWatLevRoundRequest
            inValue.watLevelRoundNo = watLevelRoundNo
            Dim retVal As DBUtilities.JupiterReadTest12.getWatLevRoundResponse1 = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getWatLevRound(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getWRRCatchment.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getWRRCatchment(ByVal request As DBUtilities.JupiterReadTest12.getWRRCatchmentRequest) As DBUtilities.JupiterReadTest12.getWRRCatchmentResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getWRRCatchment
            Return MyBase.Channel.getWRRCatchment(request)
        End Function
        
        ''' <summary>
        ''' Returns wrrCatchment() for a plantID.
        ''' </summary>
        Public Function getWRRCatchment(ByVal plantID As Integer) As DBUtilities.JupiterReadTest12.wrrCatchment()
            Dim inValue As DBUtilities.JupiterReadTest12.getWRRCatchmentRequest = New DBUtilities.JupiterReadTest12.getWRRCatchmentRequest
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterReadTest12.getWRRCatchmentResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getWRRCatchment(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getWRRFeeBill.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getWRRFeeBill(ByVal request As DBUtilities.JupiterReadTest12.getWRRFeeBillRequest) As DBUtilities.JupiterReadTest12.getWRRFeeBillResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getWRRFeeBill
            Return MyBase.Channel.getWRRFeeBill(request)
        End Function
        
        ''' <summary>
        ''' Returns wrrFeeBill() for a plantID.
        ''' </summary>
        Public Function getWRRFeeBill(ByVal plantID As Integer) As DBUtilities.JupiterReadTest12.wrrFeeBill()
            Dim inValue As DBUtilities.JupiterReadTest12.getWRRFeeBillRequest = New DBUtilities.JupiterReadTest12.getWRRFeeBillRequest
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterReadTest12.getWRRFeeBillResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getWRRFeeBill(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getWRRWatCourDrain.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getWRRWatCourDrain(ByVal request As DBUtilities.JupiterReadTest12.getWRRWatCourDrainRequest) As DBUtilities.JupiterReadTest12.getWRRWatCourDrainResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getWRRWatCourDrain
            Return MyBase.Channel.getWRRWatCourDrain(request)
        End Function
        
        ''' <summary>
        ''' Unlike the other WRR operations, this one is keyed by drainageAreaID rather than
        ''' plantID. Both are Integer, so the compiler will not catch a plantID passed here by
        ''' mistake.
        ''' </summary>
        Public Function getWRRWatCourDrain(ByVal drainageAreaID As Integer) As DBUtilities.JupiterReadTest12.wrrWatCourDrain()
            Dim inValue As DBUtilities.JupiterReadTest12.getWRRWatCourDrainRequest = New DBUtilities.JupiterReadTest12.getWRRWatCourDrainRequest
            inValue.drainageAreaID = drainageAreaID
            Dim retVal As DBUtilities.JupiterReadTest12.getWRRWatCourDrainResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getWRRWatCourDrain(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getWRRWatCourInflu.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getWRRWatCourInflu(ByVal request As DBUtilities.JupiterReadTest12.getWRRWatCourInfluRequest) As DBUtilities.JupiterReadTest12.getWRRWatCourInfluResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getWRRWatCourInflu
            Return MyBase.Channel.getWRRWatCourInflu(request)
        End Function
        
        ''' <summary>
        ''' Returns wrrWatCourInflu() for a plantID.
        ''' </summary>
        Public Function getWRRWatCourInflu(ByVal plantID As Integer) As DBUtilities.JupiterReadTest12.wrrWatCourInflu()
            Dim inValue As DBUtilities.JupiterReadTest12.getWRRWatCourInfluRequest = New DBUtilities.JupiterReadTest12.getWRRWatCourInfluRequest
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterReadTest12.getWRRWatCourInfluResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getWRRWatCourInflu(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getSingleBorehole; its getSingleBoreholeResponse1
        ''' holds one borehole object.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getSingleBorehole(ByVal request As DBUtilities.JupiterReadTest12.getSingleBoreholeRequest) As DBUtilities.JupiterReadTest12.getSingleBoreholeResponse1 Implements DBUtilities.JupiterReadTest12.JupiterRead.getSingleBorehole
            Return MyBase.Channel.getSingleBorehole(request)
        End Function
        
        ''' <summary>
        ''' Returns a single borehole for a boreholeNo, unlike the array-returning boreholeNo
        ''' operations. Test the result for Nothing before reading its members.
        ''' </summary>
        Public Function getSingleBorehole(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.borehole
            Dim inValue As DBUtilities.JupiterReadTest12.getSingleBoreholeRequest = New DBUtilities.JupiterReadTest12.getSingleBoreholeRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getSingleBoreholeResponse1 = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getSingleBorehole(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getSECAnalysis.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getSECAnalysis(ByVal request As DBUtilities.JupiterReadTest12.getSECAnalysisRequest) As DBUtilities.JupiterReadTest12.getSECAnalysisResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getSECAnalysis
            Return MyBase.Channel.getSECAnalysis(request)
        End Function
        
        ''' <summary>
        ''' Keyed by an Integer sampleID; returns secAnalysis(). getGRWChemAnalysis,
        ''' getGRWSampleRemark, getDRWChemAnalysis and getDRWSampleRemark take a sampleID of the
        ''' same type, and nothing here stops an ID meant for one of them being sent to another.
        ''' </summary>
        Public Function getSECAnalysis(ByVal sampleID As Integer) As DBUtilities.JupiterReadTest12.secAnalysis()
            Dim inValue As DBUtilities.JupiterReadTest12.getSECAnalysisRequest = New DBUtilities.JupiterReadTest12.getSECAnalysisRequest
            inValue.sampleID = sampleID
            Dim retVal As DBUtilities.JupiterReadTest12.getSECAnalysisResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getSECAnalysis(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getSECSampleMix.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getSECSampleMix(ByVal request As DBUtilities.JupiterReadTest12.getSECSampleMixRequest) As DBUtilities.JupiterReadTest12.getSECSampleMixResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getSECSampleMix
            Return MyBase.Channel.getSECSampleMix(request)
        End Function
        
        ''' <summary>
        ''' Keyed by sourceSampleID; returns secSampleMix().
        ''' </summary>
        Public Function getSECSampleMix(ByVal sourceSampleID As Integer) As DBUtilities.JupiterReadTest12.secSampleMix()
            Dim inValue As DBUtilities.JupiterReadTest12.getSECSampleMixRequest = New DBUtilities.JupiterReadTest12.getSECSampleMixRequest
            inValue.sourceSampleID = sourceSampleID
            Dim retVal As DBUtilities.JupiterReadTest12.getSECSampleMixResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getSECSampleMix(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Interface-named message form for getSupplAnalyseParam, told apart from the two-argument
        ''' overload by its single request parameter.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getSupplAnalyseParam(ByVal request As DBUtilities.JupiterReadTest12.getSupplAnalyseParamRequest) As DBUtilities.JupiterReadTest12.getSupplAnalyseParamResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getSupplAnalyseParam
            Return MyBase.Channel.getSupplAnalyseParam(request)
        End Function
        
        ''' <summary>
        ''' Combines a string key and an Integer key: boreholeNo and permissionID are both set on
        ''' one request. For example, getSupplAnalyseParam(b, 7) sends boreholeNo = b and
        ''' permissionID = 7, then returns supplAnalyseParam().
        ''' </summary>
        Public Function getSupplAnalyseParam(ByVal boreholeNo As String, ByVal permissionID As Integer) As DBUtilities.JupiterReadTest12.supplAnalyseParam()
            Dim inValue As DBUtilities.JupiterReadTest12.getSupplAnalyseParamRequest = New DBUtilities.JupiterReadTest12.getSupplAnalyseParamRequest
            inValue.boreholeNo = boreholeNo
            inValue.permissionID = permissionID
            Dim retVal As DBUtilities.JupiterReadTest12.getSupplAnalyseParamResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getSupplAnalyseParam(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getTreatmentPlant.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getTreatmentPlant(ByVal request As DBUtilities.JupiterReadTest12.getTreatmentPlantRequest) As DBUtilities.JupiterReadTest12.getTreatmentPlantResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getTreatmentPlant
            Return MyBase.Channel.getTreatmentPlant(request)
        End Function
        
        ''' <summary>
        ''' Returns treatmentPlant() for a plantID.
        ''' </summary>
        Public Function getTreatmentPlant(ByVal plantID As Integer) As DBUtilities.JupiterReadTest12.treatmentPlant()
            Dim inValue As DBUtilities.JupiterReadTest12.getTreatmentPlantRequest = New DBUtilities.JupiterReadTest12.getTreatmentPlantRequest
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterReadTest12.getTreatmentPlantResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getTreatmentPlant(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getAbandGrout.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getAbandGrout(ByVal request As DBUtilities.JupiterReadTest12.getAbandGroutRequest) As DBUtilities.JupiterReadTest12.getAbandGroutResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getAbandGrout
            Return MyBase.Channel.getAbandGrout(request)
        End Function
        
        ''' <summary>
        ''' Returns abandGrout() for a boreholeNo; it is a separate operation from getGrout above.
        ''' </summary>
        Public Function getAbandGrout(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.abandGrout()
            Dim inValue As DBUtilities.JupiterReadTest12.getAbandGroutRequest = New DBUtilities.JupiterReadTest12.getAbandGroutRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getAbandGroutResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getAbandGrout(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getAbandParam.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getAbandParam(ByVal request As DBUtilities.JupiterReadTest12.getAbandParamRequest) As DBUtilities.JupiterReadTest12.getAbandParamResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getAbandParam
            Return MyBase.Channel.getAbandParam(request)
        End Function
        
        ''' <summary>
        ''' Returns abandParam() for a boreholeNo.
        ''' </summary>
        Public Function getAbandParam(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.abandParam()
            Dim inValue As DBUtilities.JupiterReadTest12.getAbandParamRequest = New DBUtilities.JupiterReadTest12.getAbandParamRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getAbandParamResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getAbandParam(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getAdministratorCou.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getAdministratorCou(ByVal request As DBUtilities.JupiterReadTest12.getAdministratorCouRequest) As DBUtilities.JupiterReadTest12.getAdministratorCouResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getAdministratorCou
            Return MyBase.Channel.getAdministratorCou(request)
        End Function
        
        ''' <summary>
        ''' Returns administrator() keyed by countyNo. getAdministratorMun returns the same element
        ''' type keyed by municipalityNo, so one routine can handle both results.
        ''' </summary>
        Public Function getAdministratorCou(ByVal countyNo As Integer) As DBUtilities.JupiterReadTest12.administrator()
            Dim inValue As DBUtilities.JupiterReadTest12.getAdministratorCouRequest = New DBUtilities.JupiterReadTest12.getAdministratorCouRequest
            inValue.countyNo = countyNo
            Dim retVal As DBUtilities.JupiterReadTest12.getAdministratorCouResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getAdministratorCou(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getAdministratorMun.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getAdministratorMun(ByVal request As DBUtilities.JupiterReadTest12.getAdministratorMunRequest) As DBUtilities.JupiterReadTest12.getAdministratorMunResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getAdministratorMun
            Return MyBase.Channel.getAdministratorMun(request)
        End Function
        
        ''' <summary>
        ''' Returns administrator() for a municipalityNo.
        ''' </summary>
        Public Function getAdministratorMun(ByVal municipalityNo As Integer) As DBUtilities.JupiterReadTest12.administrator()
            Dim inValue As DBUtilities.JupiterReadTest12.getAdministratorMunRequest = New DBUtilities.JupiterReadTest12.getAdministratorMunRequest
            inValue.municipalityNo = municipalityNo
            Dim retVal As DBUtilities.JupiterReadTest12.getAdministratorMunResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getAdministratorMun(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getGRWChemSamples.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getGRWChemSamples(ByVal request As DBUtilities.JupiterReadTest12.getGRWChemSamplesRequest) As DBUtilities.JupiterReadTest12.getGRWChemSamplesResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getGRWChemSamples
            Return MyBase.Channel.getGRWChemSamples(request)
        End Function
        
        ''' <summary>
        ''' Returns grwChemSample() for a boreholeNo. getGRWChemAnalysis and getGRWSampleRemark are
        ''' keyed by an Integer sampleID instead.
        ''' </summary>
        Public Function getGRWChemSamples(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.grwChemSample()
            Dim inValue As DBUtilities.JupiterReadTest12.getGRWChemSamplesRequest = New DBUtilities.JupiterReadTest12.getGRWChemSamplesRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getGRWChemSamplesResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getGRWChemSamples(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getGRWChemAnalysis.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getGRWChemAnalysis(ByVal request As DBUtilities.JupiterReadTest12.getGRWChemAnalysisRequest) As DBUtilities.JupiterReadTest12.getGRWChemAnalysisResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getGRWChemAnalysis
            Return MyBase.Channel.getGRWChemAnalysis(request)
        End Function
        
        ''' <summary>
        ''' Returns grwChemAnalysis() for a sampleID.
        ''' </summary>
        Public Function getGRWChemAnalysis(ByVal sampleID As Integer) As DBUtilities.JupiterReadTest12.grwChemAnalysis()
            Dim inValue As DBUtilities.JupiterReadTest12.getGRWChemAnalysisRequest = New DBUtilities.JupiterReadTest12.getGRWChemAnalysisRequest
            inValue.sampleID = sampleID
            Dim retVal As DBUtilities.JupiterReadTest12.getGRWChemAnalysisResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getGRWChemAnalysis(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getGRWSampleRemark.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getGRWSampleRemark(ByVal request As DBUtilities.JupiterReadTest12.getGRWSampleRemarkRequest) As DBUtilities.JupiterReadTest12.getGRWSampleRemarkResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getGRWSampleRemark
            Return MyBase.Channel.getGRWSampleRemark(request)
        End Function
        
        ''' <summary>
        ''' Returns grwSampleRemark() for a sampleID, in one round trip separate from
        ''' getGRWChemAnalysis.
        ''' </summary>
        Public Function getGRWSampleRemark(ByVal sampleID As Integer) As DBUtilities.JupiterReadTest12.grwSampleRemark()
            Dim inValue As DBUtilities.JupiterReadTest12.getGRWSampleRemarkRequest = New DBUtilities.JupiterReadTest12.getGRWSampleRemarkRequest
            inValue.sampleID = sampleID
            Dim retVal As DBUtilities.JupiterReadTest12.getGRWSampleRemarkResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getGRWSampleRemark(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getSingleDRWPlant; getSingleDRWPlantResponse1
        ''' holds one drwPlant.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getSingleDRWPlant(ByVal request As DBUtilities.JupiterReadTest12.getSingleDRWPlantRequest) As DBUtilities.JupiterReadTest12.getSingleDRWPlantResponse1 Implements DBUtilities.JupiterReadTest12.JupiterRead.getSingleDRWPlant
            Return MyBase.Channel.getSingleDRWPlant(request)
        End Function
        
        ''' <summary>
        ''' Returns a single drwPlant for a plantID, not an array, so a missing plant shows up as
        ''' Nothing if the reply carries none.
        ''' </summary>
        Public Function getSingleDRWPlant(ByVal plantID As Integer) As DBUtilities.JupiterReadTest12.drwPlant
            Dim inValue As DBUtilities.JupiterReadTest12.getSingleDRWPlantRequest = New DBUtilities.JupiterReadTest12.getSingleDRWPlantRequest
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterReadTest12.getSingleDRWPlantResponse1 = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getSingleDRWPlant(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getDRWPlantCompanyType.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getDRWPlantCompanyType(ByVal request As DBUtilities.JupiterReadTest12.getDRWPlantCompanyTypeRequest) As DBUtilities.JupiterReadTest12.getDRWPlantCompanyTypeResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getDRWPlantCompanyType
            Return MyBase.Channel.getDRWPlantCompanyType(request)
        End Function
        
        ''' <summary>
        ''' Returns drwPlantCompanyType() for a plantID.
        ''' </summary>
        Public Function getDRWPlantCompanyType(ByVal plantID As Integer) As DBUtilities.JupiterReadTest12.drwPlantCompanyType()
            Dim inValue As DBUtilities.JupiterReadTest12.getDRWPlantCompanyTypeRequest = New DBUtilities.JupiterReadTest12.getDRWPlantCompanyTypeRequest
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterReadTest12.getDRWPlantCompanyTypeResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getDRWPlantCompanyType(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getDRWChemSample.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getDRWChemSample(ByVal request As DBUtilities.JupiterReadTest12.getDRWChemSampleRequest) As DBUtilities.JupiterReadTest12.getDRWChemSampleResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getDRWChemSample
            Return MyBase.Channel.getDRWChemSample(request)
        End Function
        
        ''' <summary>
        ''' Unlike getGRWChemSamples, which takes a boreholeNo, this one is keyed by plantID;
        ''' returns drwChemSample().
        ''' </summary>
        Public Function getDRWChemSample(ByVal plantID As Integer) As DBUtilities.JupiterReadTest12.drwChemSample()
            Dim inValue As DBUtilities.JupiterReadTest12.getDRWChemSampleRequest = New DBUtilities.JupiterReadTest12.getDRWChemSampleRequest
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterReadTest12.getDRWChemSampleResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getDRWChemSample(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getDRWChemAnalysis.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getDRWChemAnalysis(ByVal request As DBUtilities.JupiterReadTest12.getDRWChemAnalysisRequest) As DBUtilities.JupiterReadTest12.getDRWChemAnalysisResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getDRWChemAnalysis
            Return MyBase.Channel.getDRWChemAnalysis(request)
        End Function
        
        ''' <summary>
        ''' Returns drwChemAnalysis() for a sampleID.
        ''' </summary>
        Public Function getDRWChemAnalysis(ByVal sampleID As Integer) As DBUtilities.JupiterReadTest12.drwChemAnalysis()
            Dim inValue As DBUtilities.JupiterReadTest12.getDRWChemAnalysisRequest = New DBUtilities.JupiterReadTest12.getDRWChemAnalysisRequest
            inValue.sampleID = sampleID
            Dim retVal As DBUtilities.JupiterReadTest12.getDRWChemAnalysisResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getDRWChemAnalysis(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getDRWPlantIntakePlant.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getDRWPlantIntakePlant(ByVal request As DBUtilities.JupiterReadTest12.getDRWPlantIntakePlantRequest) As DBUtilities.JupiterReadTest12.getDRWPlantIntakePlantResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getDRWPlantIntakePlant
            Return MyBase.Channel.getDRWPlantIntakePlant(request)
        End Function
        
        ''' <summary>
        ''' Returns drwPlantIntake() for a plantID. getDRWPlantIntakeBor returns the same element
        ''' type keyed by a boreholeNo string.
        ''' </summary>
        Public Function getDRWPlantIntakePlant(ByVal plantID As Integer) As DBUtilities.JupiterReadTest12.drwPlantIntake()
            Dim inValue As DBUtilities.JupiterReadTest12.getDRWPlantIntakePlantRequest = New DBUtilities.JupiterReadTest12.getDRWPlantIntakePlantRequest
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterReadTest12.getDRWPlantIntakePlantResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getDRWPlantIntakePlant(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getDRWPlantIntakeBor.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getDRWPlantIntakeBor(ByVal request As DBUtilities.JupiterReadTest12.getDRWPlantIntakeBorRequest) As DBUtilities.JupiterReadTest12.getDRWPlantIntakeBorResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getDRWPlantIntakeBor
            Return MyBase.Channel.getDRWPlantIntakeBor(request)
        End Function
        
        ''' <summary>
        ''' Returns drwPlantIntake() for a boreholeNo; both lookups of this element type yield
        ''' arrays handled the same way.
        ''' </summary>
        Public Function getDRWPlantIntakeBor(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.drwPlantIntake()
            Dim inValue As DBUtilities.JupiterReadTest12.getDRWPlantIntakeBorRequest = New DBUtilities.JupiterReadTest12.getDRWPlantIntakeBorRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getDRWPlantIntakeBorResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getDRWPlantIntakeBor(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getDRWSampleRemark.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getDRWSampleRemark(ByVal request As DBUtilities.JupiterReadTest12.getDRWSampleRemarkRequest) As DBUtilities.JupiterReadTest12.getDRWSampleRemarkResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getDRWSampleRemark
            Return MyBase.Channel.getDRWSampleRemark(request)
        End Function
        
        ''' <summary>
        ''' Returns drwSampleRemark() for a sampleID.
        ''' </summary>
        Public Function getDRWSampleRemark(ByVal sampleID As Integer) As DBUtilities.JupiterReadTest12.drwSampleRemark()
            Dim inValue As DBUtilities.JupiterReadTest12.getDRWSampleRemarkRequest = New DBUtilities.JupiterReadTest12.getDRWSampleRemarkRequest
            inValue.sampleID = sampleID
            Dim retVal As DBUtilities.JupiterReadTest12.getDRWSampleRemarkResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getDRWSampleRemark(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getDRWPlantLandReg.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getDRWPlantLandReg(ByVal request As DBUtilities.JupiterReadTest12.getDRWPlantLandRegRequest) As DBUtilities.JupiterReadTest12.getDRWPlantLandRegResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getDRWPlantLandReg
            Return MyBase.Channel.getDRWPlantLandReg(request)
        End Function
        
        ''' <summary>
        ''' Returns drwPlantLandReg() for a plantID.
        ''' </summary>
        Public Function getDRWPlantLandReg(ByVal plantID As Integer) As DBUtilities.JupiterReadTest12.drwPlantLandReg()
            Dim inValue As DBUtilities.JupiterReadTest12.getDRWPlantLandRegRequest = New DBUtilities.JupiterReadTest12.getDRWPlantLandRegRequest
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterReadTest12.getDRWPlantLandRegResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getDRWPlantLandReg(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getCatchPerms; the payload is an array, unlike
        ''' the single catchPerm of getCatchPerm.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getCatchPerms(ByVal request As DBUtilities.JupiterReadTest12.getCatchPermsRequest) As DBUtilities.JupiterReadTest12.getCatchPermsResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getCatchPerms
            Return MyBase.Channel.getCatchPerms(request)
        End Function
        
        ''' <summary>
        ''' Returns catchPerm() for a plantID. Each element has the same type as the single result
        ''' of getCatchPerm, which is keyed by permissionID instead.
        ''' </summary>
        Public Function getCatchPerms(ByVal plantID As Integer) As DBUtilities.JupiterReadTest12.catchPerm()
            Dim inValue As DBUtilities.JupiterReadTest12.getCatchPermsRequest = New DBUtilities.JupiterReadTest12.getCatchPermsRequest
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterReadTest12.getCatchPermsResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getCatchPerms(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Interface-named message form for getCompoundList.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getCompoundList(ByVal request As DBUtilities.JupiterReadTest12.getCompoundListRequest) As DBUtilities.JupiterReadTest12.getCompoundListResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getCompoundList
            Return MyBase.Channel.getCompoundList(request)
        End Function
        
        ''' <summary>
        ''' Returns compoundList() from an empty request, bounded like the other list calls by the
        ''' binding's maximum message size.
        ''' </summary>
        Public Function getCompoundList() As DBUtilities.JupiterReadTest12.compoundList()
            Dim inValue As DBUtilities.JupiterReadTest12.getCompoundListRequest = New DBUtilities.JupiterReadTest12.getCompoundListRequest
            Dim retVal As DBUtilities.JupiterReadTest12.getCompoundListResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getCompoundList(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getDRWFirmRef.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getDRWFirmRef(ByVal request As DBUtilities.JupiterReadTest12.getDRWFirmRefRequest) As DBUtilities.JupiterReadTest12.getDRWFirmRefResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getDRWFirmRef
            Return MyBase.Channel.getDRWFirmRef(request)
        End Function
        
        ''' <summary>
        ''' Returns drwFirmRef() for a plantID.
        ''' </summary>
        Public Function getDRWFirmRef(ByVal plantID As Integer) As DBUtilities.JupiterReadTest12.drwFirmRef()
            Dim inValue As DBUtilities.JupiterReadTest12.getDRWFirmRefRequest = New DBUtilities.JupiterReadTest12.getDRWFirmRefRequest
            inValue.plantID = plantID
            Dim retVal As DBUtilities.JupiterReadTest12.getDRWFirmRefResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getDRWFirmRef(inValue)
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Prefixed implementation of JupiterRead.getBoreCatchCond.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function JupiterReadTest12_JupiterRead_getBoreCatchCond(ByVal request As DBUtilities.JupiterReadTest12.getBoreCatchCondRequest) As DBUtilities.JupiterReadTest12.getBoreCatchCondResponse Implements DBUtilities.JupiterReadTest12.JupiterRead.getBoreCatchCond
            Return MyBase.Channel.getBoreCatchCond(request)
        End Function
        
        ''' <summary>
        ''' Returns boreCatchCond() for a boreholeNo, built, sent and unwrapped the same way as the
        ''' other single-key operations.
        ''' </summary>
        Public Function getBoreCatchCond(ByVal boreholeNo As String) As DBUtilities.JupiterReadTest12.boreCatchCond()
            Dim inValue As DBUtilities.JupiterReadTest12.getBoreCatchCondRequest = New DBUtilities.JupiterReadTest12.getBoreCatchCondRequest
            inValue.boreholeNo = boreholeNo
            Dim retVal As DBUtilities.JupiterReadTest12.getBoreCatchCondResponse = CType(Me,DBUtilities.JupiterReadTest12.JupiterRead).getBoreCatchCond(inValue)
            Return retVal.[return]
        End Function
    End Class
End Namespace
