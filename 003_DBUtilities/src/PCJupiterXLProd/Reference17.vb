' Defines the message and record shapes that an XML web-service client exchanges. Each class maps
' onto one element of the service's XML namespace, and XmlSerializer reads and writes it through
' the public properties, in the sequence fixed by each Order value. The request classes getCasing,
' getWRRSupply and drwplantintakeRequest carry a call's inputs, while the response classes wrap a
' single responseAll result under a named element. borhrema is a flat borehole remark record whose
' value-type fields pair with Specified flags that decide whether those elements appear at all.
' Every setter stores the value and then raises PropertyChanged, so these objects can feed data
' binding directly.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PCJupiterXLProd
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class borhrema
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backs boreholeid. As an Integer it holds 0 until set and cannot express absence by
        ''' itself, which is why boreholeidFieldSpecified sits beside it.
        ''' </summary>
        Private boreholeidField As Integer
        
        ''' <summary>
        ''' While False, XmlSerializer leaves the boreholeid element out of the output even if
        ''' boreholeidField is nonzero. After reading XML, it is True only if the element was
        ''' present.
        ''' </summary>
        Private boreholeidFieldSpecified As Boolean
        
        ''' <summary>
        ''' Text fields need no Specified flag: a Nothing value is simply not written as an element,
        ''' and a missing element leaves the field Nothing after reading.
        ''' </summary>
        Private boreholenoField As String
        
        ''' <summary>
        ''' Kept as a plain String, so no format check is applied either when it is set or when it
        ''' is deserialized.
        ''' </summary>
        Private guidField As String
        
        ''' <summary>
        ''' Stored independently of guidField; nothing in this class ties the two values together.
        ''' </summary>
        Private guidBoreholeField As String
        
        ''' <summary>
        ''' A Date left unset stays at Date.MinValue. Only insertdateFieldSpecified keeps that
        ''' default from being sent as a real timestamp.
        ''' </summary>
        Private insertdateField As Date
        
        ''' <summary>
        ''' Presence flag for insertdate; the same True/False rule as boreholeidFieldSpecified
        ''' applies.
        ''' </summary>
        Private insertdateFieldSpecified As Boolean
        
        Private insertuserField As String
        
        Private remarkField As String
        
        ''' <summary>
        ''' Same situation as boreholeidField: 0 is indistinguishable from "not given" without
        ''' remarknoFieldSpecified.
        ''' </summary>
        Private remarknoField As Integer
        
        ''' <summary>
        ''' Presence flag for remarkno, consulted by the serializer before writing the element.
        ''' </summary>
        Private remarknoFieldSpecified As Boolean
        
        Private remarktypeField As String
        
        ''' <summary>
        ''' Like insertdateField, this defaults to Date.MinValue and is only meaningful when
        ''' updatedateFieldSpecified is True.
        ''' </summary>
        Private updatedateField As Date
        
        ''' <summary>
        ''' Presence flag for updatedate.
        ''' </summary>
        Private updatedateFieldSpecified As Boolean
        
        Private updateuserField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeid() As Integer
            Get
                Return Me.boreholeidField
            End Get
            Set
                ' Assigning here does not touch boreholeidSpecified. For example, setting
                ' boreholeid = 42 and then serializing produces no boreholeid element until
                ' boreholeidSpecified = True is also set.
                Me.boreholeidField = value
                ' The event fires on every assignment, including one that stores the same value
                ' again. It carries the property name, not an XML element name.
                Me.RaisePropertyChanged("boreholeid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property boreholeidSpecified() As Boolean
            Get
                Return Me.boreholeidFieldSpecified
            End Get
            Set
                ' Because the flag's own changes are reported, a bound view can react to an
                ' element becoming present separately from its value changing.
                Me.boreholeidFieldSpecified = value
                Me.RaisePropertyChanged("boreholeidSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property boreholeno() As String
            Get
                Return Me.boreholenoField
            End Get
            Set
                ' Order 1 places this element directly after boreholeid. Renumbering Order values
                ' changes the element sequence sent on the wire.
                Me.boreholenoField = value
                Me.RaisePropertyChanged("boreholeno")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property guid() As String
            Get
                Return Me.guidField
            End Get
            Set
                Me.guidField = value
                Me.RaisePropertyChanged("guid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property guidBorehole() As String
            Get
                Return Me.guidBoreholeField
            End Get
            Set
                ' Any string is accepted; the setter does no validation before notifying.
                Me.guidBoreholeField = value
                Me.RaisePropertyChanged("guidBorehole")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property insertdate() As Date
            Get
                Return Me.insertdateField
            End Get
            Set
                ' For example, setting insertdate to a real date while leaving insertdateSpecified
                ' False still omits the element, so both must be set together.
                Me.insertdateField = value
                Me.RaisePropertyChanged("insertdate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property insertdateSpecified() As Boolean
            Get
                Return Me.insertdateFieldSpecified
            End Get
            Set
                ' Setting this True while insertdate is still unset sends Date.MinValue as the
                ' insert date.
                Me.insertdateFieldSpecified = value
                Me.RaisePropertyChanged("insertdateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property insertuser() As String
            Get
                Return Me.insertuserField
            End Get
            Set
                Me.insertuserField = value
                Me.RaisePropertyChanged("insertuser")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property remark() As String
            Get
                Return Me.remarkField
            End Get
            Set
                ' Remark text is stored verbatim; length and content are not checked here.
                Me.remarkField = value
                Me.RaisePropertyChanged("remark")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property remarkno() As Integer
            Get
                Return Me.remarknoField
            End Get
            Set
                ' Setting remarkno = 3 alone keeps it off the wire; remarknoSpecified = True must
                ' accompany it for the value to be serialized.
                Me.remarknoField = value
                Me.RaisePropertyChanged("remarkno")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property remarknoSpecified() As Boolean
            Get
                Return Me.remarknoFieldSpecified
            End Get
            Set
                Me.remarknoFieldSpecified = value
                Me.RaisePropertyChanged("remarknoSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property remarktype() As String
            Get
                Return Me.remarktypeField
            End Get
            Set
                ' Free text, written at position 8 in the element sequence, between remarkno and
                ' updatedate.
                Me.remarktypeField = value
                Me.RaisePropertyChanged("remarktype")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property updatedate() As Date
            Get
                Return Me.updatedateField
            End Get
            Set
                ' Same pairing rule as insertdate: pair with updatedateSpecified = True or the
                ' value is dropped on serialization.
                Me.updatedateField = value
                Me.RaisePropertyChanged("updatedate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property updatedateSpecified() As Boolean
            Get
                Return Me.updatedateFieldSpecified
            End Get
            Set
                Me.updatedateFieldSpecified = value
                Me.RaisePropertyChanged("updatedateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property updateuser() As String
            Get
                Return Me.updateuserField
            End Get
            Set
                ' Last element of the record (Order 10); its notification is the final one in the
                ' property list.
                Me.updateuserField = value
                Me.RaisePropertyChanged("updateuser")
            End Set
        End Property
        
        ''' <summary>
        ''' Subscribers attach here. The compiler-provided backing delegate, PropertyChangedEvent,
        ''' is read directly in RaisePropertyChanged.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate to a local first means a handler removed on another thread
            ' between the check and the call cannot make the invocation hit Nothing.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the method does nothing, which is the case for instances freshly
            ' created by XmlSerializer.
            If (Not (propertyChanged) Is Nothing) Then
                ' A new PropertyChangedEventArgs is built for each raise, with this instance as
                ' the sender.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class getCasingResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the whole result of the casing call. The attribute names the XML element
        ''' getCasingResponse, while the property and its notifications use getCasingResponse1.
        ''' </summary>
        Private getCasingResponse1Field As responseAll
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("getCasingResponse", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property getCasingResponse1() As responseAll
            Get
                Return Me.getCasingResponse1Field
            End Get
            Set
                ' Replacing the reference raises one notification for the wrapper. Changes inside
                ' the responseAll object are not relayed by this class.
                Me.getCasingResponse1Field = value
                ' Binding code must listen for getCasingResponse1, the property name, not the
                ' element name.
                Me.RaisePropertyChanged("getCasingResponse1")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same local-copy pattern as in borhrema, repeated per class because each class
            ' declares its own event.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class getCasing
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The only input of this request. Nothing means the boreholeno element is omitted from the
        ''' outgoing message entirely.
        ''' </summary>
        Private boreholenoField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeno() As String
            Get
                Return Me.boreholenoField
            End Get
            Set
                ' No trimming or validation happens; the string goes out exactly as assigned.
                Me.boreholenoField = value
                Me.RaisePropertyChanged("boreholeno")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class getWRRSupplyResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Result wrapper for the supply call. On the wire the element is getWRRSupplyResponse,
        ''' while the property name carries the 1 suffix.
        ''' </summary>
        Private getWRRSupplyResponse1Field As responseAll
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("getWRRSupplyResponse", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property getWRRSupplyResponse1() As responseAll
            Get
                Return Me.getWRRSupplyResponse1Field
            End Get
            Set
                Me.getWRRSupplyResponse1Field = value
                ' Notifies under the suffixed property name, matching the CLR member rather than
                ' the XML element.
                Me.RaisePropertyChanged("getWRRSupplyResponse1")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class getWRRSupply
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' An Integer with no Specified companion, so plantID is always written. A request built
        ''' without setting it sends 0.
        ''' </summary>
        Private plantIDField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property plantID() As Integer
            Get
                Return Me.plantIDField
            End Get
            Set
                ' Every assignment is serialized on the next call, since nothing can suppress this
                ' element.
                Me.plantIDField = value
                Me.RaisePropertyChanged("plantID")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class drwplantintakeCUDResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Unlike the other response wrappers, the element here keeps the property's own name,
        ''' totalResponse, because no explicit element name is given.
        ''' </summary>
        Private totalResponseField As responseAll
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property totalResponse() As responseAll
            Get
                Return Me.totalResponseField
            End Get
            Set
                ' Raises a single notification for the new reference. Mutations inside the
                ' responseAll instance do not reach this class's subscribers.
                Me.totalResponseField = value
                Me.RaisePropertyChanged("totalResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class drwplantintakeRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Written first (Order 0), ahead of the record it applies to. The setter accepts any
        ''' string.
        ''' </summary>
        Private actionField As String
        
        ''' <summary>
        ''' Holds the record sent alongside action. The property shares its name with its type,
        ''' drwplantintake.
        ''' </summary>
        Private drwplantintakeField As drwplantintake
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property action() As String
            Get
                Return Me.actionField
            End Get
            Set
                ' action and drwplantintake are independent; nothing here checks that the record
                ' suits the action given.
                Me.actionField = value
                Me.RaisePropertyChanged("action")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property drwplantintake() As drwplantintake
            Get
                Return Me.drwplantintakeField
            End Get
            Set
                ' Nothing is allowed. The drwplantintake element is then omitted, and only action
                ' is sent.
                Me.drwplantintakeField = value
                ' Reports the reference swap only; edits made later to the same drwplantintake
                ' instance raise nothing here.
                Me.RaisePropertyChanged("drwplantintake")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Snapshot of the delegate, taken so the test and the call below see the same
            ' subscriber list.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Handlers run synchronously on the thread that performed the assignment, before
                ' the setter returns.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
