' Defines the XML message shapes for creating, reading, updating and deleting soil samples, each
' type serialized by XmlSerializer into the namespace given on its class. Request types carry
' either a sample identifier or sample content, and each response pairs a receiptStruktur with
' whatever payload its operation returns. Every property is backed by a private field and maps to
' an unqualified child element whose position follows its Order value, so changing an Order number
' changes the element sequence on the wire. Each class keeps its own PropertyChanged event and
' raises it from every setter so data-bound views refresh; instances share no state.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace BBoringTest20
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class soilSampleStruktur
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the discolouration text; Nothing leaves the element out of the output, while an
        ''' empty string still writes an empty element.
        ''' </summary>
        Private discolourationField As String
        
        ''' <summary>
        ''' Being an Integer, this is 0 until set and cannot express absence by itself, which is why
        ''' odeurFieldSpecified exists beside it.
        ''' </summary>
        Private odeurField As Integer
        
        ''' <summary>
        ''' Companion flag for odeurField under XmlSerializer's Specified naming pattern: False
        ''' means odeur is skipped when writing, and the serializer sets it True when it reads a
        ''' document containing odeur.
        ''' </summary>
        Private odeurFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property discolouration() As String
            Get
                Return Me.discolourationField
            End Get
            Set
                Me.discolourationField = value
                ' The setter assigns and notifies without comparing to the old value, so writing
                ' the same string again still fires PropertyChanged.
                Me.RaisePropertyChanged("discolouration")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property odeur() As Integer
            Get
                Return Me.odeurField
            End Get
            Set
                ' Assigning odeur does not touch odeurSpecified; setting odeur to 3 while
                ' odeurSpecified stays False produces a message with no odeur element at all.
                Me.odeurField = value
                Me.RaisePropertyChanged("odeur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property odeurSpecified() As Boolean
            Get
                Return Me.odeurFieldSpecified
            End Get
            Set
                ' XmlIgnore on this property keeps the flag itself out of the XML; its only effect
                ' on the wire is deciding whether odeur is emitted.
                Me.odeurFieldSpecified = value
                ' The string must match the property name exactly, since listeners look properties
                ' up by it; renaming the property without updating this text silently breaks
                ' bindings.
                Me.RaisePropertyChanged("odeurSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' VB backs this event with a hidden PropertyChangedEvent field, which RaisePropertyChanged
        ''' reads directly to get the current handler list.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Called by every setter in this class; Protected lets a derived class raise notifications
        ''' for its own properties through the same event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copies the delegate into a local first so the null test and the call use the same
            ' handler list, even if another thread removes the last handler in between.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the field is Nothing and the call is skipped, so raising is a
            ' no-op rather than an error.
            If (Not (propertyChanged) Is Nothing) Then
                ' Handlers run synchronously on the caller's thread, so an exception from a
                ' handler propagates out of the setter after the field has already been changed.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class soilSampleCreateResponse
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Receipt for a create call; when Nothing, the element is omitted rather than written as
        ''' an empty element.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        ''' <summary>
        ''' Second element (Order 1) after the receipt; it wraps the sample's identifier, reachable
        ''' through soilSampleReadStruktur.sampleIdentifierStruktur.
        ''' </summary>
        Private soilSampleReadStrukturField As soilSampleReadStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                Me.receiptStrukturField = value
                ' Replacing the receipt object notifies listeners, but edits made inside the
                ' existing receipt object do not pass through this setter.
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property soilSampleReadStruktur() As soilSampleReadStruktur
            Get
                Return Me.soilSampleReadStrukturField
            End Get
            Set
                Me.soilSampleReadStrukturField = value
                Me.RaisePropertyChanged("soilSampleReadStruktur")
            End Set
        End Property
        
        ''' <summary>
        ''' Each class declares its own event, so a listener on this response does not hear changes
        ''' inside the nested soilSampleReadStruktur, which raises its own.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' The sender is this instance, letting one handler serve several message objects
                ' and tell them apart.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class soilSampleReadStruktur
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The only member of this type, so its XML is a single sampleIdentifierStruktur child, or
        ''' no children when the field is Nothing.
        ''' </summary>
        Private sampleIdentifierStrukturField As sampleIdentifierStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property sampleIdentifierStruktur() As sampleIdentifierStruktur
            Get
                Return Me.sampleIdentifierStrukturField
            End Get
            Set
                Me.sampleIdentifierStrukturField = value
                ' Swapping in a new identifier object fires a notification; changing a property of
                ' the current identifier object does not reach this object's listeners.
                Me.RaisePropertyChanged("sampleIdentifierStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same copy-then-test pattern as the other classes, protecting against the handler
            ' list changing between the check and the call.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class soilSampleReadResponse
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The receipt comes first (Order 0) in the read response, ahead of the sample content.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        ''' <summary>
        ''' The sample data returned by a read; the same soilSampleContentStruktur type appears in
        ''' soilSampleUpdateStruktur, so content read here can be placed into an update request.
        ''' </summary>
        Private soilSampleContentStrukturField As soilSampleContentStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                Me.receiptStrukturField = value
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property soilSampleContentStruktur() As soilSampleContentStruktur
            Get
                Return Me.soilSampleContentStrukturField
            End Get
            Set
                Me.soilSampleContentStrukturField = value
                ' Every assignment notifies, including assigning Nothing, which also drops the
                ' element from serialized output.
                Me.RaisePropertyChanged("soilSampleContentStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Reading the event's backing field in the declaring class is how VB exposes the
            ' current delegate, since the event itself cannot be tested for Nothing.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class soilSampleUpdateStruktur
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Update requests hold only a content element; this type has no separate identifier
        ''' property.
        ''' </summary>
        Private soilSampleContentStrukturField As soilSampleContentStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property soilSampleContentStruktur() As soilSampleContentStruktur
            Get
                Return Me.soilSampleContentStrukturField
            End Get
            Set
                Me.soilSampleContentStrukturField = value
                ' Listeners see one notification per assignment of the whole content object, not
                ' per change inside it.
                Me.RaisePropertyChanged("soilSampleContentStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' Skipping the call when no handler is attached keeps setters usable on objects
            ' created by the serializer before any binding exists.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class soilSampleUpdateResponse
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The update response carries only a receipt, with no payload element after it.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                Me.receiptStrukturField = value
                ' Fires even when the deserializer fills the field while reading a response, since
                ' it populates objects through these public setters.
                Me.RaisePropertyChanged("receiptStruktur")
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class soilSampleDeleteStruktur
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Delete requests name the sample with the same sampleIdentifierStruktur type used in
        ''' soilSampleReadStruktur, so an identifier taken from a create response fits here
        ''' directly.
        ''' </summary>
        Private sampleIdentifierStrukturField As sampleIdentifierStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property sampleIdentifierStruktur() As sampleIdentifierStruktur
            Get
                Return Me.sampleIdentifierStrukturField
            End Get
            Set
                Me.sampleIdentifierStrukturField = value
                ' A null identifier is serialized as an empty delete element with no child.
                Me.RaisePropertyChanged("sampleIdentifierStruktur")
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class soilSampleDeleteResponse
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Like the update response, a delete response holds only the receipt element.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                Me.receiptStrukturField = value
                ' The name string is the same one used in the other receipt-carrying responses, so
                ' one binding path can serve any of them.
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Creates a new PropertyChangedEventArgs on each raise, carrying only the property
                ' name and not the old or new value.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
