' Data classes that XmlSerializer maps to and from XML elements in one service namespace: the
' ...Struktur classes carry ids or sample content, and the ...Response classes wrap a
' receiptStruktur. Each class keeps its values in private fields behind public properties. Every
' setter stores the value first and then calls the class's own RaisePropertyChanged with the
' property's name, so listeners see the new value when notified. The XmlElement Order values fix
' the sequence in which child elements are written, and the Unqualified form writes those children
' without a namespace prefix. Nested content is reached through properties of the outer class, so
' a full object is built by assigning inner objects to outer properties before serializing.
Option Strict On
Option Explicit On


Namespace BBoringTest20
    
    ''' <summary>
    ''' The XmlType namespace applies to the type as a whole, while its child elements are written
    ''' unqualified, so renaming an element or changing the namespace changes the XML this class
    ''' produces and accepts. DebuggerStepThrough makes the debugger step over these accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class sampleSiteUpdateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Stays Nothing until it is assigned or the serializer fills it from a response, so
        ''' callers should check it before reading its members.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                ' The field is written before notification, so a handler that reads
                ' receiptStruktur inside the event already gets the new object.
                Me.receiptStrukturField = value
                ' The string must match the property name exactly, or bound listeners watching
                ' that name get no update. Notification fires on every assignment, including one
                ' that repeats the current value.
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        ''' <summary>
        ''' Visual Basic creates a hidden backing delegate named PropertyChangedEvent for this
        ''' event, and RaisePropertyChanged reads it directly. The event carries no Xml attributes
        ''' and takes no part in the XML output.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so derived classes can raise notifications for their own properties through
        ''' the same path.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate into a local first means a handler removed on another thread
            ' between the check and the call cannot turn the call into a null reference.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing and nothing happens, so property
            ' assignments made during deserialization cost only this check.
            If (Not (propertyChanged) Is Nothing) Then
                ' Calls the attached handlers in subscription order with this instance as sender.
                ' An exception from one handler leaves the setter with the field already updated,
                ' and the remaining handlers are not called.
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
    Public Class sampleSiteDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' An Integer with no companion flag, so an id that was never assigned is still serialized,
        ''' as 0.
        ''' </summary>
        Private sampleSiteIdField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property sampleSiteId() As Integer
            Get
                Return Me.sampleSiteIdField
            End Get
            Set
                ' Example: assigning 42 stores 42 and raises PropertyChanged with "sampleSiteId".
                ' When the object is serialized, it writes a sampleSiteId child element with the
                ' text 42 and no namespace prefix.
                Me.sampleSiteIdField = value
                Me.RaisePropertyChanged("sampleSiteId")
            End Set
        End Property
        
        ''' <summary>
        ''' Each class declares its own event and raiser instead of sharing a base type, so any
        ''' change to how notification works has to be repeated in every class here.
        ''' </summary>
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
    Public Class sampleSiteDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Same shape as the update response: one receipt element at Order 0. Any further elements
        ''' in a reply are skipped by XmlSerializer, which at most reports them through its
        ''' UnknownElement event.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                ' Returns the stored reference without copying, so changes made through it affect
                ' this response's receipt.
                Return Me.receiptStrukturField
            End Get
            Set
                Me.receiptStrukturField = value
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
    Public Class sampleSiteLocalityDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Order 0 makes the serializer write localityId before sampleSiteId, which has Order 1.
        ''' </summary>
        Private localityIdField As Integer
        
        ''' <summary>
        ''' Both ids default to 0. A request built without setting one of them still sends that
        ''' element, with the value 0.
        ''' </summary>
        Private sampleSiteIdField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property localityId() As Integer
            Get
                Return Me.localityIdField
            End Get
            Set
                ' Example: setting localityId to 7 and then sampleSiteId to 3 raises two separate
                ' PropertyChanged events, one per assignment. The XML then holds localityId 7
                ' followed by sampleSiteId 3.
                Me.localityIdField = value
                Me.RaisePropertyChanged("localityId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property sampleSiteId() As Integer
            Get
                Return Me.sampleSiteIdField
            End Get
            Set
                Me.sampleSiteIdField = value
                Me.RaisePropertyChanged("sampleSiteId")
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
    Public Class sampleSiteLocalityDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Nothing if the response carried no receipt element.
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
    Public Class waterSampleCreateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' When this is Nothing, XmlSerializer omits the element instead of writing an empty one.
        ''' </summary>
        Private waterSampleContentStrukturField As waterSampleContentStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property waterSampleContentStruktur() As waterSampleContentStruktur
            Get
                Return Me.waterSampleContentStrukturField
            End Get
            Set
                ' Replacing the whole content object raises one notification here. Later changes
                ' made inside that object notify only the object's own listeners, not this one's.
                Me.waterSampleContentStrukturField = value
                Me.RaisePropertyChanged("waterSampleContentStruktur")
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
    Public Class waterSampleContentStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The identifier references at Orders 0 to 3 are independent of each other. Any of them
        ''' may be left Nothing, and each unset one is simply absent from the output.
        ''' </summary>
        Private sampleIdentifierStrukturField As sampleIdentifierStruktur
        
        Private sampleSiteIdentifierStrukturField As sampleSiteIdentifierStruktur
        
        Private boreholeIdentifierStrukturField As boreholeIdentifierStruktur
        
        Private plantIdentifierStrukturField As plantIdentifierStruktur
        
        ''' <summary>
        ''' The sample and water-sample parts follow the identifiers, at Orders 4 and 5.
        ''' </summary>
        Private sampleStrukturField As sampleStruktur
        
        Private waterSampleStrukturField As waterSampleStruktur
        
        ''' <summary>
        ''' When the array is Nothing or empty, no AnalysisStruktur elements are written, so the two
        ''' cases produce the same XML.
        ''' </summary>
        Private analysisStrukturField() As analysisStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property SampleIdentifierStruktur() As sampleIdentifierStruktur
            Get
                ' The element name comes from the capitalised property name
                ' SampleIdentifierStruktur, not from the lowercase type name. Renaming the
                ' property renames the XML element unless an explicit name is added to its
                ' XmlElement attribute.
                Return Me.sampleIdentifierStrukturField
            End Get
            Set
                Me.sampleIdentifierStrukturField = value
                ' The notification uses the same capitalised name as the property, which is the
                ' name binding listeners look up.
                Me.RaisePropertyChanged("SampleIdentifierStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property SampleSiteIdentifierStruktur() As sampleSiteIdentifierStruktur
            Get
                Return Me.sampleSiteIdentifierStrukturField
            End Get
            Set
                Me.sampleSiteIdentifierStrukturField = value
                Me.RaisePropertyChanged("SampleSiteIdentifierStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property BoreholeIdentifierStruktur() As boreholeIdentifierStruktur
            Get
                Return Me.boreholeIdentifierStrukturField
            End Get
            Set
                Me.boreholeIdentifierStrukturField = value
                Me.RaisePropertyChanged("BoreholeIdentifierStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property PlantIdentifierStruktur() As plantIdentifierStruktur
            Get
                Return Me.plantIdentifierStrukturField
            End Get
            Set
                Me.plantIdentifierStrukturField = value
                Me.RaisePropertyChanged("PlantIdentifierStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property SampleStruktur() As sampleStruktur
            Get
                Return Me.sampleStrukturField
            End Get
            Set
                Me.sampleStrukturField = value
                Me.RaisePropertyChanged("SampleStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property WaterSampleStruktur() As waterSampleStruktur
            Get
                Return Me.waterSampleStrukturField
            End Get
            Set
                Me.waterSampleStrukturField = value
                Me.RaisePropertyChanged("WaterSampleStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("AnalysisStruktur", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property AnalysisStruktur() As analysisStruktur()
            Get
                ' The property uses XmlElement rather than XmlArray, so each entry becomes its own
                ' AnalysisStruktur element inside the content element, with no wrapping list
                ' element. For example, three entries give three sibling elements after
                ' WaterSampleStruktur.
                Return Me.analysisStrukturField
            End Get
            Set
                ' The getter returns the stored array itself. Editing its entries in place changes
                ' this object without raising PropertyChanged; only assigning a new array
                ' notifies.
                Me.analysisStrukturField = value
                Me.RaisePropertyChanged("AnalysisStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The same guarded raise as in the other classes. Handlers receive this content object
            ' as the sender, so a listener subscribed to several instances can tell which one
            ' changed.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
