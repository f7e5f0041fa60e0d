' Event handler delegates of the OISService web reference (Reference.vb raises their events), in wsdl.exe's style.
Namespace dk.lifaois.www
    
    ''' <summary>
    ''' Each delegate takes the raising object as sender and an event-args type named after the same
    ''' web method, so a handler's signature ties it to that one method's completion event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub CheckLoginCompletedEventHandler(ByVal sender As Object, ByVal e As CheckLoginCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub QueryCompletedEventHandler(ByVal sender As Object, ByVal e As QueryCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub Query2CompletedEventHandler(ByVal sender As Object, ByVal e As Query2CompletedEventArgs)
    
    ''' <summary>
    ''' ExecProc and GetDatapakke handlers follow the same sender-plus-typed-args pattern as the
    ''' query handlers above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub ExecProcCompletedEventHandler(ByVal sender As Object, ByVal e As ExecProcCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0")>  _
    Public Delegate Sub GetDatapakkeCompletedEventHandler(ByVal sender As Object, ByVal e As GetDatapakkeCompletedEventArgs)
End Namespace
