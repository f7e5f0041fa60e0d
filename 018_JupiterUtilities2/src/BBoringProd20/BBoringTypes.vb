' Data types of the BBoringProd20 service that the callers use and that the generated Reference files beside
' this one do not hold; written from the callers' use in the style of the generated code.
Namespace BBoringProd20
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class airSampleContentStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' airSampleContentStruktur groups six members, and XmlSerializer writes them as child
        ''' elements in the fixed sequence set by the Order values 0 to 5: SampleStruktur,
        ''' SampleIdentifierStruktur, SampleSiteIdentifierStruktur, AirSampleStruktur, the repeated
        ''' AnalysisStruktur items, then BoreholeIdentifierStruktur. Once one member of a type
        ''' carries an Order value, XmlSerializer requires every serialized member of that type to
        ''' carry one. Any property added to this class therefore needs its own Order value, or
        ''' building the serializer fails.
        ''' </summary>
        Private SampleStrukturField As sampleStruktur
        
        ''' <summary>
        ''' Every field in this class is a reference type, so a field left at Nothing produces no
        ''' element at all when the object is serialized. A reader of the XML cannot tell an unset
        ''' part from a part that was never sent.
        ''' </summary>
        Private SampleIdentifierStrukturField As sampleIdentifierStruktur
        
        Private SampleSiteIdentifierStrukturField As sampleSiteIdentifierStruktur
        
        Private AirSampleStrukturField As airSampleStruktur
        
        ''' <summary>
        ''' Holding an array instead of a list means a caller cannot grow it in place. To add an
        ''' analysis, the caller builds a larger array and assigns it through the property, and that
        ''' assignment is what raises the change notification.
        ''' </summary>
        Private AnalysisStrukturField As analysisStruktur()
        
        Private BoreholeIdentifierStrukturField As boreholeIdentifierStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property SampleStruktur() As sampleStruktur
            Get
                ' The attribute gives no element name, so XmlSerializer names the element after
                ' the property itself, SampleStruktur with a capital S. Renaming this property
                ' therefore changes the XML the service receives as well as the .NET name.
                Return Me.SampleStrukturField
            End Get
            Set
                ' The setter keeps the caller's object rather than a copy. Later edits to that
                ' sampleStruktur instance show up here without any PropertyChanged on this class,
                ' because only reassignment runs this setter.
                Me.SampleStrukturField = value
                ' Listeners match on this literal string, so it must equal the property name
                ' exactly. If the property is renamed and this text is not, bound views keep
                ' waiting for a name that is never raised.
                Me.RaisePropertyChanged("SampleStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property SampleIdentifierStruktur() As sampleIdentifierStruktur
            Get
                Return Me.SampleIdentifierStrukturField
            End Get
            Set
                Me.SampleIdentifierStrukturField = value
                ' The capital S here differs from the lowercase sampleIdentifierStruktur property
                ' in airSampleDeleteStruktur and soilSampleReadStruktur. XML names are case
                ' sensitive, so the two types produce differently named elements for the same kind
                ' of member.
                Me.RaisePropertyChanged("SampleIdentifierStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property SampleSiteIdentifierStruktur() As sampleSiteIdentifierStruktur
            Get
                Return Me.SampleSiteIdentifierStrukturField
            End Get
            Set
                Me.SampleSiteIdentifierStrukturField = value
                ' The notification fires on every assignment, including assigning the same
                ' instance again. No equality check runs first, so code that reassigns in a loop
                ' triggers a refresh each time.
                Me.RaisePropertyChanged("SampleSiteIdentifierStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property AirSampleStruktur() As airSampleStruktur
            Get
                ' AirSampleStruktur is the only member that sets this content type apart from
                ' soilSampleContentStruktur. Its element comes fourth, after the site identifier
                ' and before the analyses.
                Return Me.AirSampleStrukturField
            End Get
            Set
                Me.AirSampleStrukturField = value
                Me.RaisePropertyChanged("AirSampleStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("AnalysisStruktur", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property AnalysisStruktur() As analysisStruktur()
            Get
                ' The getter hands out the stored array itself. A caller that overwrites an item
                ' through the returned reference changes this object's data without raising
                ' PropertyChanged.
                Return Me.AnalysisStrukturField
            End Get
            Set
                ' Because this attribute names the element AnalysisStruktur and the property is an
                ' array, each item becomes its own sibling element directly under the parent, with
                ' no wrapping list element. For example, three analyses produce three
                ' AnalysisStruktur elements between AirSampleStruktur and
                ' BoreholeIdentifierStruktur, and an array left at Nothing produces none.
                Me.AnalysisStrukturField = value
                Me.RaisePropertyChanged("AnalysisStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property BoreholeIdentifierStruktur() As boreholeIdentifierStruktur
            Get
                Return Me.BoreholeIdentifierStrukturField
            End Get
            Set
                Me.BoreholeIdentifierStrukturField = value
                ' As the last member, at Order 5, BoreholeIdentifierStruktur must appear after all
                ' the AnalysisStruktur items in the XML. Reordering the Order values here changes
                ' the sequence the service must accept.
                Me.RaisePropertyChanged("BoreholeIdentifierStruktur")
            End Set
        End Property
        
        ''' <summary>
        ''' For this event declaration, Visual Basic creates a hidden delegate field named
        ''' PropertyChangedEvent. RaisePropertyChanged reads that field, and it holds Nothing until
        ''' the first handler is added.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Every property setter in this class calls this method after storing its value. It is
        ''' Protected, so only this class and classes derived from it can raise the event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The handler list is copied into a local variable before the check. If another thread
            ' removes the last handler between the test and the call, the local copy still holds
            ' the delegate that was tested.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing, and calling it would throw
            ' NullReferenceException. This test turns a notification into a no-op in that case,
            ' which is the normal state while XmlSerializer fills a fresh object.
            If (Not (propertyChanged) Is Nothing) Then
                ' The sender passed is Me, and the arguments carry only the property name, not the
                ' old or new value. A listener that needs the value must read it back through the
                ' property.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class airSampleDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' airSampleDeleteStruktur carries a single member, one sampleIdentifierStruktur, written
        ''' as an element named sampleIdentifierStruktur with a lowercase s. Its shape matches
        ''' soilSampleDeleteStruktur and soilSampleReadStruktur; only the class name, and hence the
        ''' XML type name, differs.
        ''' </summary>
        Private sampleIdentifierStrukturField As sampleIdentifierStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property sampleIdentifierStruktur() As sampleIdentifierStruktur
            Get
                ' Unlike the content types, this element name starts with a lowercase letter
                ' because the property does. Matching the service depends on that exact spelling.
                Return Me.sampleIdentifierStrukturField
            End Get
            Set
                Me.sampleIdentifierStrukturField = value
                ' When the field is Nothing, serializing this object writes the outer element with
                ' no child at all, rather than an empty sampleIdentifierStruktur element.
                Me.RaisePropertyChanged("sampleIdentifierStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' This copies the delegate field into a local, as in the other types here, so the null
            ' test and the invocation see the same handler list.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Handlers run synchronously on the thread that called the setter. An exception
                ' thrown by a handler propagates back out of that setter after the new value has
                ' already been stored.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class airSampleStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' An Integer cannot hold Nothing, so the type alone cannot say whether atmosPresshPa was
        ''' sent. The companion atmosPresshPaSpecified flag carries that, and XmlSerializer pairs
        ''' the two by the name suffix Specified.
        ''' </summary>
        Private atmosPresshPaField As Integer
        
        ''' <summary>
        ''' XmlSerializer writes the atmosPresshPa element only when this flag is True. When
        ''' reading, it sets the flag to True whenever the element is present, and leaves it False
        ''' when the element is absent.
        ''' </summary>
        Private atmosPresshPaSpecifiedField As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property atmosPresshPa() As Integer
            Get
                ' When the flag is False, this getter still returns a number, 0 for a new object.
                ' Callers should check atmosPresshPaSpecified before treating the value as real.
                Return Me.atmosPresshPaField
            End Get
            Set
                ' Setting the value does not touch the flag. For example, assigning 42 while
                ' atmosPresshPaSpecified stays False serializes to no atmosPresshPa element at
                ' all; the caller must also set the flag to True to send 42.
                Me.atmosPresshPaField = value
                Me.RaisePropertyChanged("atmosPresshPa")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property atmosPresshPaSpecified() As Boolean
            Get
                ' XmlIgnoreAttribute keeps the flag itself out of the XML. XmlSerializer still
                ' uses it by name convention to decide whether atmosPresshPa is written.
                Return Me.atmosPresshPaSpecifiedField
            End Get
            Set
                ' Setting both value and flag raises two separate notifications, one for each
                ' property name. Listeners can see an intermediate state in which only one of the
                ' two has changed.
                Me.atmosPresshPaSpecifiedField = value
                Me.RaisePropertyChanged("atmosPresshPaSpecified")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' This class has no Order on the flag because ignored members take no part in element
            ' ordering. Only atmosPresshPa, at Order 0, counts.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class airSampleUpdateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' airSampleUpdateResponse holds only a receiptStruktur, filled when the service reply is
        ''' deserialized into a new instance. At that point no handler is attached, so the setter's
        ''' notification does nothing.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                ' The receipt is a reference to the deserialized object, so reading it twice
                ' returns the same instance, not two copies.
                Return Me.receiptStrukturField
            End Get
            Set
                ' The reply object can also be changed by the caller after it arrives. Assigning a
                ' new receipt here raises PropertyChanged for receiptStruktur like any other
                ' setter.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class airSampleUpdateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' airSampleUpdateStruktur wraps a complete airSampleContentStruktur as its only child. The
        ''' nesting means an update request's XML contains the whole content element, with its six
        ''' ordered parts, inside this one.
        ''' </summary>
        Private airSampleContentStrukturField As airSampleContentStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property airSampleContentStruktur() As airSampleContentStruktur
            Get
                ' Notifications do not bubble. A change made on the nested
                ' airSampleContentStruktur raises PropertyChanged only on that nested object, not
                ' on this wrapper.
                Return Me.airSampleContentStrukturField
            End Get
            Set
                Me.airSampleContentStrukturField = value
                ' This wrapper raises its own event only when the whole content object is
                ' replaced. Editing the content in place is invisible to this object's listeners.
                Me.RaisePropertyChanged("airSampleContentStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The same snapshot-then-invoke pattern as every other type here; a subscriber list
            ' copied once per raise.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class analyses
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' analyses keeps three String members in the order sampleNo, analysisNo, Length. All are
        ''' text, so no number parsing or range check happens in this type. A String member left at
        ''' Nothing is omitted from the XML, so with sampleNo "7", analysisNo Nothing and Length "2"
        ''' only two elements are written.
        ''' </summary>
        Private sampleNoField As String
        
        ''' <summary>
        ''' analysisNo is text here, but boreholeAnalysesDeleteStruktur lists analysis numbers as
        ''' nullable Integers. Passing values between the two types needs an explicit conversion
        ''' that this class does not perform.
        ''' </summary>
        Private analysisNoField As String
        
        ''' <summary>
        ''' Length is stored as plain text. XmlSerializer writes it exactly as given, so formatting
        ''' such as the decimal separator is the caller's responsibility.
        ''' </summary>
        Private LengthField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property sampleNo() As String
            Get
                Return Me.sampleNoField
            End Get
            Set
                Me.sampleNoField = value
                ' Raised after the field changes, so a handler that reads sampleNo inside the
                ' event already sees the new text.
                Me.RaisePropertyChanged("sampleNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property analysisNo() As String
            Get
                Return Me.analysisNoField
            End Get
            Set
                Me.analysisNoField = value
                ' The literal must keep the lowercase spelling analysisNo to match the property;
                ' listeners compare names as exact strings.
                Me.RaisePropertyChanged("analysisNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property Length() As String
            Get
                Return Me.LengthField
            End Get
            Set
                Me.LengthField = value
                ' Length with a capital L, unlike the other members, is both the property name and
                ' the element name, since no explicit name is given in the attribute.
                Me.RaisePropertyChanged("Length")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Invoked on the caller's thread. With a bound view, a setter called from a worker
                ' thread delivers the notification on that worker thread.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeAnalysesDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' boreholeAnalysesDeleteResponse carries only the receipt for a delete of analyses. It has
        ''' the same single-member shape as the other delete and update responses, but a distinct
        ''' XML type name.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                ' A response built without a receipt serializes to an empty element, because the
                ' Nothing field writes no child.
                Return Me.receiptStrukturField
            End Get
            Set
                ' Stores the reference as given, with no validation of the receipt content.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeAnalysesDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' boreholeAnalysesDeleteStruktur names what to delete by boreholeNo, then sampleNo, then a
        ''' repeated list of analysis numbers, in that element order. Nothing in this class checks
        ''' that the sample belongs to the borehole or that the list is non-empty.
        ''' </summary>
        Private boreholeNoField As String
        
        ''' <summary>
        ''' sampleNo is text, matching the String sampleNo in analyses and lithSamp, so values can
        ''' be copied across without conversion.
        ''' </summary>
        Private sampleNoField As String
        
        ''' <summary>
        ''' The element type is a nullable Integer, so the array can hold slots with no value as
        ''' well as numbers. The explicit element name makes each slot a separate analysisNoList
        ''' element without a wrapper; for example, an array holding 4 and 9 writes two
        ''' analysisNoList elements with those values.
        ''' </summary>
        Private analysisNoListField As System.Nullable(Of Integer)()
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeNo() As String
            Get
                ' An unset boreholeNo returns Nothing, and serialization then leaves the
                ' boreholeNo element out entirely.
                Return Me.boreholeNoField
            End Get
            Set
                Me.boreholeNoField = value
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property sampleNo() As String
            Get
                Return Me.sampleNoField
            End Get
            Set
                Me.sampleNoField = value
                Me.RaisePropertyChanged("sampleNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("analysisNoList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property analysisNoList() As System.Nullable(Of Integer)()
            Get
                ' Returns the caller's array object itself. Changing an entry through it changes
                ' what will be sent without raising PropertyChanged.
                Return Me.analysisNoListField
            End Get
            Set
                ' Assigning an empty array and assigning Nothing both produce no analysisNoList
                ' elements, so the service cannot tell the two apart.
                Me.analysisNoListField = value
                Me.RaisePropertyChanged("analysisNoList")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeConstructionCreateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' boreholeConstructionCreateResponse returns just a receipt. A caller that needs the
        ''' stored construction data has to read it back, for instance through a response of type
        ''' boreholeConstructionReadResponse.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                ' The setter stores whatever receipt the deserializer or the caller supplies,
                ' including Nothing.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeConstructionCreateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' boreholeConstructionCreateStruktur wraps one boreholeConstructionStruktur as the whole
        ''' create request. The same inner type is used by the update request and the read response,
        ''' so one construction object can be reused across the three calls.
        ''' </summary>
        Private boreholeConstructionStrukturField As boreholeConstructionStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeConstructionStruktur() As boreholeConstructionStruktur
            Get
                ' The getter returns the shared instance. If the same boreholeConstructionStruktur
                ' is also held by an update request, edits through either wrapper affect both.
                Return Me.boreholeConstructionStrukturField
            End Get
            Set
                ' Replacing the construction object here raises PropertyChanged on this wrapper
                ' only; the construction object's own listeners are not told.
                Me.boreholeConstructionStrukturField = value
                Me.RaisePropertyChanged("boreholeConstructionStruktur")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeConstructionReadResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' boreholeConstructionReadResponse puts the construction data first, at Order 0, and the
        ''' receipt second. This is the reverse of boreholeCreateResponse, which lists its receipt
        ''' first, so the two responses cannot share one fixed element sequence.
        ''' </summary>
        Private boreholeConstructionStrukturField As boreholeConstructionStruktur
        
        ''' <summary>
        ''' When a read finds nothing, the construction element may be absent, leaving
        ''' boreholeConstructionStruktur at Nothing while the receipt is still filled. Callers
        ''' should test for Nothing before reading into it.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeConstructionStruktur() As boreholeConstructionStruktur
            Get
                Return Me.boreholeConstructionStrukturField
            End Get
            Set
                Me.boreholeConstructionStrukturField = value
                ' Raised with the property name boreholeConstructionStruktur, which is also the
                ' type name. Handlers that switch on the name need to spell it with the lowercase
                ' b.
                Me.RaisePropertyChanged("boreholeConstructionStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeConstructionStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' boreholeConstructionStruktur holds eight repeated lists and one boreholeNo, written in
        ''' the order borhDiam, casing, intake, screen, watlevMP, boreholeNo, drilMeth, gravPack,
        ''' grout. boreholeNo sits in the middle at Order 5, not first, so element order follows the
        ''' Order numbers, not the field order in the class.
        ''' </summary>
        Private borhDiamField As borhDiam()
        
        ''' <summary>
        ''' Each casing item carries its own boreholeNo as well. Nothing here keeps those values
        ''' equal to this object's boreholeNo, so a caller building the structure must set them
        ''' consistently.
        ''' </summary>
        Private casingField As casing()
        
        ''' <summary>
        ''' intake items are keyed by a text intakeNo. screen refers to an intake by a text
        ''' intakeNo, while watlevMP uses an Integer intakeNo, so linking them needs conversion.
        ''' </summary>
        Private intakeField As intake()
        
        Private screenField As screen()
        
        ''' <summary>
        ''' The watlevMP list sits before boreholeNo in element order, even though its items also
        ''' carry a boreholeNo of their own.
        ''' </summary>
        Private watlevMPField As watlevMP()
        
        ''' <summary>
        ''' The only non-array member of this type. An object whose lists are all Nothing still
        ''' serializes its boreholeNo element if that field is set.
        ''' </summary>
        Private boreholeNoField As String
        
        ''' <summary>
        ''' drilMeth items carry no boreholeNo or depth values of their own in this type, only
        ''' Length and methodNo, so they are tied to a borehole solely by being listed here.
        ''' </summary>
        Private drilMethField As drilMeth()
        
        Private gravPackField As gravPack()
        
        ''' <summary>
        ''' grout is the last element at Order 8, and grout items are the only depth interval here
        ''' with an extra material text.
        ''' </summary>
        Private groutField As grout()
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("borhDiam", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property borhDiam() As borhDiam()
            Get
                ' Each list getter returns the live array. Code that sorts or fills the array in
                ' place changes the data sent without any notification.
                Return Me.borhDiamField
            End Get
            Set
                Me.borhDiamField = value
                ' Assigning a new array raises PropertyChanged for borhDiam. To have bound views
                ' refresh after an in-place edit, reassign the property with the same or a rebuilt
                ' array.
                Me.RaisePropertyChanged("borhDiam")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("casing", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property casing() As casing()
            Get
                Return Me.casingField
            End Get
            Set
                Me.casingField = value
                ' The explicit element name casing equals the property name, so renaming the
                ' property would not change the XML here. It would still break listeners that
                ' compare this literal.
                Me.RaisePropertyChanged("casing")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("intake", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property intake() As intake()
            Get
                Return Me.intakeField
            End Get
            Set
                Me.intakeField = value
                ' Like the other lists, an empty array and Nothing both write no intake elements.
                Me.RaisePropertyChanged("intake")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("screen", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property screen() As screen()
            Get
                Return Me.screenField
            End Get
            Set
                Me.screenField = value
                ' The screen list stands on its own in the XML. XmlSerializer does not nest
                ' screens under the intake they name; the link exists only through the text
                ' intakeNo.
                Me.RaisePropertyChanged("screen")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("watlevMP", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property watlevMP() As watlevMP()
            Get
                Return Me.watlevMPField
            End Get
            Set
                Me.watlevMPField = value
                ' A watlevMP item whose integer members were never set still serializes them as 0,
                ' since they have no Specified flags.
                Me.RaisePropertyChanged("watlevMP")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                Me.boreholeNoField = value
                ' Changing the parent's boreholeNo does not touch the boreholeNo stored in child
                ' items already in the lists.
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("drilMeth", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property drilMeth() As drilMeth()
            Get
                Return Me.drilMethField
            End Get
            Set
                Me.drilMethField = value
                ' Assigning Nothing here removes all drilMeth elements from the next
                ' serialization.
                Me.RaisePropertyChanged("drilMeth")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("gravPack", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property gravPack() As gravPack()
            Get
                Return Me.gravPackField
            End Get
            Set
                Me.gravPackField = value
                ' gravPack items carry top and bottom as Double without presence flags, so each
                ' one written includes both values, 0 when unset.
                Me.RaisePropertyChanged("gravPack")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("grout", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property grout() As grout()
            Get
                Return Me.groutField
            End Get
            Set
                Me.groutField = value
                ' The order of items in the array is the order their grout elements appear in the
                ' XML.
                Me.RaisePropertyChanged("grout")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Shared raise helper for all nine properties above; each passes its own property name
            ' as the argument.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeConstructionUpdateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' boreholeConstructionUpdateResponse returns only a receipt, with the same shape as the
        ''' create response. The separate class exists so each operation has its own XML type name.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                ' No validation happens on assignment; any receipt, or Nothing, is stored.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeConstructionUpdateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' boreholeConstructionUpdateStruktur sends a full boreholeConstructionStruktur, so an
        ''' update is expressed as the complete construction rather than as individual changed
        ''' fields.
        ''' </summary>
        Private boreholeConstructionStrukturField As boreholeConstructionStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeConstructionStruktur() As boreholeConstructionStruktur
            Get
                ' The same construction instance can be read with
                ' boreholeConstructionReadResponse, edited, and placed here directly, since both
                ' types hold the same class.
                Return Me.boreholeConstructionStrukturField
            End Get
            Set
                ' Stores a reference. Later edits to the construction before sending are included,
                ' because serialization reads the object at send time.
                Me.boreholeConstructionStrukturField = value
                Me.RaisePropertyChanged("boreholeConstructionStruktur")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeContentStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' boreholeContentStruktur describes one borehole with twelve String members and one
        ''' nullable Integer list, written in the order the Order values 0 to 12 give. Every String
        ''' member left at Nothing is omitted from the XML, so a partly filled object sends only
        ''' what was set.
        ''' </summary>
        Private boreholeNoField As String
        
        ''' <summary>
        ''' localities is a repeated element list without a wrapper, one localities element per
        ''' array slot. sampleSiteContentStruktur has the same list but at Order 0, whereas here it
        ''' follows boreholeNo at Order 1.
        ''' </summary>
        Private localitiesField As System.Nullable(Of Integer)()
        
        ''' <summary>
        ''' The name borhTownNo2007 is both the property and the element name; it is text here,
        ''' while sampleSiteContentStruktur keeps its municipalityNo2007 as an Integer.
        ''' </summary>
        Private borhTownNo2007Field As String
        
        Private dataOwnerField As String
        
        ''' <summary>
        ''' datum is plain text; no parsing or coordinate handling takes place in this class.
        ''' </summary>
        Private datumField As String
        
        Private drillerField As String
        
        Private locatMethoField As String
        
        Private purposeField As String
        
        Private locationField As String
        
        ''' <summary>
        ''' utmZone, XUtm and YUtm are Strings in this type but Integers in
        ''' sampleSiteContentStruktur. Copying between the two types needs explicit conversion, and
        ''' a non-numeric string cannot go into the Integer versions.
        ''' </summary>
        Private utmZoneField As String
        
        ''' <summary>
        ''' Because XUtm is text, any decimal separator is kept exactly as written. XmlSerializer
        ''' does not reformat it the way it would a number.
        ''' </summary>
        Private XUtmField As String
        
        Private YUtmField As String
        
        ''' <summary>
        ''' drillBorNo is the last element, at Order 12, after YUtm.
        ''' </summary>
        Private drillBorNoField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                Me.boreholeNoField = value
                ' Raised with the same name used for boreholeNo on several other types. Handlers
                ' attached per object still know which object changed from the sender argument.
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("localities", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property localities() As System.Nullable(Of Integer)()
            Get
                Return Me.localitiesField
            End Get
            Set
                Me.localitiesField = value
                ' Replacing the localities array notifies listeners; changing one slot in the
                ' existing array does not.
                Me.RaisePropertyChanged("localities")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property borhTownNo2007() As String
            Get
                Return Me.borhTownNo2007Field
            End Get
            Set
                Me.borhTownNo2007Field = value
                Me.RaisePropertyChanged("borhTownNo2007")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property dataOwner() As String
            Get
                Return Me.dataOwnerField
            End Get
            Set
                Me.dataOwnerField = value
                Me.RaisePropertyChanged("dataOwner")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property datum() As String
            Get
                Return Me.datumField
            End Get
            Set
                Me.datumField = value
                ' The notification carries only the name datum; listeners re-read the property to
                ' get the new text.
                Me.RaisePropertyChanged("datum")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property driller() As String
            Get
                Return Me.drillerField
            End Get
            Set
                Me.drillerField = value
                Me.RaisePropertyChanged("driller")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property locatMetho() As String
            Get
                Return Me.locatMethoField
            End Get
            Set
                Me.locatMethoField = value
                Me.RaisePropertyChanged("locatMetho")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property purpose() As String
            Get
                Return Me.purposeField
            End Get
            Set
                Me.purposeField = value
                Me.RaisePropertyChanged("purpose")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property location() As String
            Get
                Return Me.locationField
            End Get
            Set
                Me.locationField = value
                Me.RaisePropertyChanged("location")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property utmZone() As String
            Get
                Return Me.utmZoneField
            End Get
            Set
                Me.utmZoneField = value
                Me.RaisePropertyChanged("utmZone")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property XUtm() As String
            Get
                Return Me.XUtmField
            End Get
            Set
                Me.XUtmField = value
                ' The literal XUtm starts with a capital X and U, matching the property exactly as
                ' listeners will compare it.
                Me.RaisePropertyChanged("XUtm")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>  _
        Public Property YUtm() As String
            Get
                Return Me.YUtmField
            End Get
            Set
                Me.YUtmField = value
                Me.RaisePropertyChanged("YUtm")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>  _
        Public Property drillBorNo() As String
            Get
                Return Me.drillBorNoField
            End Get
            Set
                Me.drillBorNoField = value
                ' drillBorNo raises its notification like the others; nothing links it to
                ' boreholeNo.
                Me.RaisePropertyChanged("drillBorNo")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Snapshot of the handler list, shared by all thirteen properties of this type.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeCreateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' boreholeCreateResponse lists receiptStruktur first and boreholeReadStruktur second. The
        ''' read part is a separate element type, not a boreholeContentStruktur, so the created
        ''' borehole's data does not come back in the same shape that was sent.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        ''' <summary>
        ''' Left at Nothing when the reply contains no boreholeReadStruktur element. Callers should
        ''' check the receipt and test this for Nothing before use.
        ''' </summary>
        Private boreholeReadStrukturField As boreholeReadStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                Me.receiptStrukturField = value
                ' Raised when the receipt is replaced; the response is otherwise a plain
                ' container.
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property boreholeReadStruktur() As boreholeReadStruktur
            Get
                Return Me.boreholeReadStrukturField
            End Get
            Set
                Me.boreholeReadStrukturField = value
                Me.RaisePropertyChanged("boreholeReadStruktur")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeCreateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' boreholeCreateStruktur is the create request and contains exactly one
        ''' boreholeContentStruktur. All borehole data sent on create lives in that nested object.
        ''' </summary>
        Private boreholeContentStrukturField As boreholeContentStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeContentStruktur() As boreholeContentStruktur
            Get
                ' Edits to the nested content after assignment are sent, because serialization
                ' reads the nested object at send time.
                Return Me.boreholeContentStrukturField
            End Get
            Set
                ' Stores the reference without copying or checking, so a Nothing content sends an
                ' empty request element.
                Me.boreholeContentStrukturField = value
                Me.RaisePropertyChanged("boreholeContentStruktur")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeLithSampDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' boreholeLithSampDeleteResponse holds only the receipt for a lithSamp delete, the same
        ''' shape as the other delete responses.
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
                ' Raised on assignment, including the single assignment made while the reply is
                ' deserialized, when no one is listening.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeMineralsDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' boreholeMineralsDeleteResponse has no data members, so it serializes to an element with
        ''' no children. When reading, XmlSerializer by default skips any child elements it does not
        ''' recognize and raises its UnknownElement event for them rather than failing.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Nothing in this class calls this method, because there are no properties to change;
            ' the event is declared only to satisfy INotifyPropertyChanged.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeMineralsDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' boreholeMineralsDeleteStruktur also has no data members, so a request built from it
        ''' sends an empty element of this XML type and carries no identifying values.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same copy-then-check pattern as every other type; with no setters here it has no
            ' caller inside the class.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeMinorCompsDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' boreholeMinorCompsDeleteResponse is another member-less type. Any content the service
        ''' returns inside it is skipped on deserialization, not stored.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeMinorCompsDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' boreholeMinorCompsDeleteStruktur serializes to an empty element of its own type name,
        ''' with nothing inside.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class borhDiam
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' borhDiam describes one depth interval with a text Length and diameterNo, the owning
        ''' boreholeNo, and Double top and bottom. Nothing in this type checks that top is above
        ''' bottom or that the numbers are non-negative.
        ''' </summary>
        Private LengthField As String
        
        ''' <summary>
        ''' diameterNo is text, so ordering by it is alphabetical: "10" sorts before "9" unless the
        ''' caller converts it to a number first.
        ''' </summary>
        Private diameterNoField As String
        
        Private boreholeNoField As String
        
        ''' <summary>
        ''' top has no Specified flag, so it is always written, and an unset value goes out as 0.
        ''' XmlSerializer formats Double culture-independently, so 12.5 is written as 12.5 even on a
        ''' machine that uses a comma, and reading 12,5 back makes Deserialize throw
        ''' InvalidOperationException.
        ''' </summary>
        Private topField As Double
        
        ''' <summary>
        ''' bottom follows top in element order. Like top, it is always written, so a missing bottom
        ''' cannot be expressed with this type.
        ''' </summary>
        Private bottomField As Double
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property Length() As String
            Get
                Return Me.LengthField
            End Get
            Set
                Me.LengthField = value
                Me.RaisePropertyChanged("Length")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property diameterNo() As String
            Get
                Return Me.diameterNoField
            End Get
            Set
                Me.diameterNoField = value
                ' The notification fires even when the same diameterNo string is assigned again.
                Me.RaisePropertyChanged("diameterNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                Me.boreholeNoField = value
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property top() As Double
            Get
                Return Me.topField
            End Get
            Set
                Me.topField = value
                ' Changing top raises only top; a view that shows the interval size has to listen
                ' for both top and bottom.
                Me.RaisePropertyChanged("top")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property bottom() As Double
            Get
                Return Me.bottomField
            End Get
            Set
                Me.bottomField = value
                ' The last element of borhDiam. Its Order of 4 places it after top, so writers
                ' that build the XML by hand must keep that order.
                Me.RaisePropertyChanged("bottom")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class casing
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' casing has the same five members, in the same order, as borhDiam, with casingNo in place
        ''' of diameterNo. The two classes are separate XML types, so an item of one cannot stand in
        ''' the other's list.
        ''' </summary>
        Private LengthField As String
        
        Private casingNoField As String
        
        Private boreholeNoField As String
        
        ''' <summary>
        ''' Written even when 0. A casing that starts at the surface and one whose top was never set
        ''' look the same in the XML.
        ''' </summary>
        Private topField As Double
        
        Private bottomField As Double
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property Length() As String
            Get
                Return Me.LengthField
            End Get
            Set
                Me.LengthField = value
                ' Length is text on every item type here, written exactly as the caller formats
                ' it.
                Me.RaisePropertyChanged("Length")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property casingNo() As String
            Get
                Return Me.casingNoField
            End Get
            Set
                Me.casingNoField = value
                Me.RaisePropertyChanged("casingNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                Me.boreholeNoField = value
                ' The item's own boreholeNo is independent of the parent
                ' boreholeConstructionStruktur's boreholeNo.
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property top() As Double
            Get
                Return Me.topField
            End Get
            Set
                Me.topField = value
                Me.RaisePropertyChanged("top")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property bottom() As Double
            Get
                Return Me.bottomField
            End Get
            Set
                Me.bottomField = value
                ' Assigning bottom notifies only bottom's listeners.
                Me.RaisePropertyChanged("bottom")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class drilMeth
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' drilMeth has just two text members, Length and methodNo. It has no depth interval and no
        ''' borehole reference of its own.
        ''' </summary>
        Private LengthField As String
        
        Private methodNoField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property Length() As String
            Get
                Return Me.LengthField
            End Get
            Set
                Me.LengthField = value
                ' Raised with the capitalized name Length, which is shared with many other types
                ' in this namespace.
                Me.RaisePropertyChanged("Length")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property methodNo() As String
            Get
                Return Me.methodNoField
            End Get
            Set
                Me.methodNoField = value
                ' methodNo is stored as text, so values such as "01" and "1" stay distinct.
                Me.RaisePropertyChanged("methodNo")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class fossils
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' fossils holds a single text member, Length, so an instance with Length Nothing
        ''' serializes to an empty element.
        ''' </summary>
        Private LengthField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property Length() As String
            Get
                Return Me.LengthField
            End Get
            Set
                Me.LengthField = value
                ' The only notification this type can raise, since Length is its only property.
                Me.RaisePropertyChanged("Length")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class gravPack
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' gravPack holds a text Length and gravPackNo and a Double top and bottom interval. Unlike
        ''' borhDiam and casing, it carries no boreholeNo, so it is tied to a borehole only through
        ''' the list that holds it.
        ''' </summary>
        Private LengthField As String
        
        Private gravPackNoField As String
        
        ''' <summary>
        ''' top and bottom have no presence flags, so both are always written, as 0 when unset.
        ''' </summary>
        Private topField As Double
        
        Private bottomField As Double
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property Length() As String
            Get
                Return Me.LengthField
            End Get
            Set
                Me.LengthField = value
                Me.RaisePropertyChanged("Length")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property gravPackNo() As String
            Get
                Return Me.gravPackNoField
            End Get
            Set
                Me.gravPackNoField = value
                ' gravPackNo is text and can be compared only as a string unless converted.
                Me.RaisePropertyChanged("gravPackNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property top() As Double
            Get
                Return Me.topField
            End Get
            Set
                Me.topField = value
                Me.RaisePropertyChanged("top")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property bottom() As Double
            Get
                Return Me.bottomField
            End Get
            Set
                Me.bottomField = value
                ' No check ties bottom to top; any pair of values is accepted.
                Me.RaisePropertyChanged("bottom")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class grout
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' grout has the same interval shape as gravPack plus a material text at Order 4, after
        ''' bottom.
        ''' </summary>
        Private LengthField As String
        
        Private groutNoField As String
        
        Private topField As Double
        
        Private bottomField As Double
        
        ''' <summary>
        ''' material is free text, written as given, and omitted when Nothing.
        ''' </summary>
        Private materialField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property Length() As String
            Get
                Return Me.LengthField
            End Get
            Set
                Me.LengthField = value
                Me.RaisePropertyChanged("Length")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property groutNo() As String
            Get
                Return Me.groutNoField
            End Get
            Set
                Me.groutNoField = value
                ' groutNo keeps its text form exactly, leading zeros included.
                Me.RaisePropertyChanged("groutNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property top() As Double
            Get
                Return Me.topField
            End Get
            Set
                Me.topField = value
                ' Always serialized, even at 0, because top has no Specified companion.
                Me.RaisePropertyChanged("top")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property bottom() As Double
            Get
                Return Me.bottomField
            End Get
            Set
                Me.bottomField = value
                Me.RaisePropertyChanged("bottom")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property material() As String
            Get
                Return Me.materialField
            End Get
            Set
                Me.materialField = value
                ' The last property of grout; raising material lets a view refresh that column
                ' alone.
                Me.RaisePropertyChanged("material")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class intake
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' intake holds three text members: Length, intakeNo and boreholeNo. It has no depth
        ''' interval; the depths of an intake's screens live on screen items that refer back to it
        ''' by intakeNo.
        ''' </summary>
        Private LengthField As String
        
        ''' <summary>
        ''' intakeNo is text here and in screen, but an Integer in watlevMP. Matching a water level
        ''' to an intake therefore needs a conversion, and "01" as text would not compare equal to 1
        ''' without parsing.
        ''' </summary>
        Private intakeNoField As String
        
        Private boreholeNoField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property Length() As String
            Get
                Return Me.LengthField
            End Get
            Set
                Me.LengthField = value
                Me.RaisePropertyChanged("Length")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property intakeNo() As String
            Get
                Return Me.intakeNoField
            End Get
            Set
                Me.intakeNoField = value
                ' Changing intakeNo here does not update screens or watlevMP items that used the
                ' old number.
                Me.RaisePropertyChanged("intakeNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                Me.boreholeNoField = value
                ' Like the other item types, the intake's boreholeNo is set independently of its
                ' parent list.
                Me.RaisePropertyChanged("boreholeNo")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class lithSamp
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' lithSamp describes one sample by sampleNo, boreholeNo, a text Length and rockSymbol, a
        ''' Double top and bottom, and two descriptions, written in that order. Only top and bottom
        ''' are value types, so they are the only members always written.
        ''' </summary>
        Private sampleNoField As String
        
        Private boreholeNoField As String
        
        Private LengthField As String
        
        ''' <summary>
        ''' rockSymbol is text, kept and written exactly as supplied.
        ''' </summary>
        Private rockSymbolField As String
        
        ''' <summary>
        ''' top comes after rockSymbol in the element order, at Order 4, unlike the item types where
        ''' it follows the number members directly.
        ''' </summary>
        Private topField As Double
        
        Private bottomField As Double
        
        ''' <summary>
        ''' otherDescr and totalDescr are independent strings; nothing here builds one from the
        ''' other.
        ''' </summary>
        Private otherDescrField As String
        
        Private totalDescrField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property sampleNo() As String
            Get
                Return Me.sampleNoField
            End Get
            Set
                Me.sampleNoField = value
                ' sampleNo is the first element of lithSamp, and its value is text like the
                ' sampleNo in analyses.
                Me.RaisePropertyChanged("sampleNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                Me.boreholeNoField = value
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property Length() As String
            Get
                Return Me.LengthField
            End Get
            Set
                Me.LengthField = value
                Me.RaisePropertyChanged("Length")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property rockSymbol() As String
            Get
                Return Me.rockSymbolField
            End Get
            Set
                Me.rockSymbolField = value
                Me.RaisePropertyChanged("rockSymbol")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property top() As Double
            Get
                Return Me.topField
            End Get
            Set
                Me.topField = value
                ' Raised for top alone; the sample's interval is updated one end at a time.
                Me.RaisePropertyChanged("top")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property bottom() As Double
            Get
                Return Me.bottomField
            End Get
            Set
                Me.bottomField = value
                Me.RaisePropertyChanged("bottom")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property otherDescr() As String
            Get
                Return Me.otherDescrField
            End Get
            Set
                Me.otherDescrField = value
                Me.RaisePropertyChanged("otherDescr")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property totalDescr() As String
            Get
                Return Me.totalDescrField
            End Get
            Set
                Me.totalDescrField = value
                ' The final notification of this type, for totalDescr at Order 7.
                Me.RaisePropertyChanged("totalDescr")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class localityGeotechDocUpdateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' localityGeotechDocUpdateStruktur has no data members, so it sends an empty element of
        ''' its own type name and carries no values.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class projectPhaseContentStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' projectPhaseContentStruktur defines no members, so an instance serializes to an empty
        ''' element and anything inside it on the wire is skipped when read.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class projectPhaseCreateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' projectPhaseCreateResponse is empty, so any receipt in the reply is not captured by this
        ''' type.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class projectPhaseCreateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' projectPhaseCreateStruktur has no members; a create request built from it carries no
        ''' content.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class projectPhaseReadStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' projectPhaseReadStruktur has no members and serializes to an empty element.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class sampleSiteContentStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' sampleSiteContentStruktur starts with the repeated localities list at Order 0, then
        ''' sampleSiteId, then text and integer members up to sampleSiteAddress at Order 9. Only
        ''' sampleSiteId has a Specified flag. The Integer members municipalityNo2007, utmZone, XUtm
        ''' and YUtm are always written, so a new object sends them as 0.
        ''' </summary>
        Private localitiesField As System.Nullable(Of Integer)()
        
        ''' <summary>
        ''' sampleSiteId is a Long and is sent only when sampleSiteIdSpecified is True. On a create
        ''' the caller can leave the flag False so that no sampleSiteId element goes out at all.
        ''' </summary>
        Private sampleSiteIdField As Long
        
        ''' <summary>
        ''' XmlSerializer sets this flag to True when it reads a sampleSiteId element, and leaves it
        ''' False otherwise. After deserialization it tells whether the 0 in sampleSiteId is real.
        ''' </summary>
        Private sampleSiteIdSpecifiedField As Boolean
        
        Private dataOwnerField As String
        
        Private datumField As String
        
        ''' <summary>
        ''' An Integer without a flag, so a never-set municipality number is sent as 0. A caller
        ''' cannot leave it out of the XML with this type.
        ''' </summary>
        Private municipalityNo2007Field As Integer
        
        ''' <summary>
        ''' utmZone is an Integer here but a String in boreholeContentStruktur. Copying a text zone
        ''' into this field needs parsing, and text that is not a number cannot be stored.
        ''' </summary>
        Private utmZoneField As Integer
        
        ''' <summary>
        ''' Integer, so XUtm cannot hold fractional values here. A String XUtm from
        ''' boreholeContentStruktur such as "512345.6" would have to be rounded or truncated before
        ''' it fits.
        ''' </summary>
        Private XUtmField As Integer
        
        Private YUtmField As Integer
        
        Private sampleSiteNameField As String
        
        Private sampleSiteAddressField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("localities", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property localities() As System.Nullable(Of Integer)()
            Get
                Return Me.localitiesField
            End Get
            Set
                Me.localitiesField = value
                ' Reassigning the list raises localities; edits to individual slots do not.
                Me.RaisePropertyChanged("localities")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property sampleSiteId() As Long
            Get
                Return Me.sampleSiteIdField
            End Get
            Set
                Me.sampleSiteIdField = value
                ' Setting sampleSiteId does not set sampleSiteIdSpecified. For example, assigning
                ' 5 with the flag False writes no sampleSiteId element.
                Me.RaisePropertyChanged("sampleSiteId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleSiteIdSpecified() As Boolean
            Get
                Return Me.sampleSiteIdSpecifiedField
            End Get
            Set
                Me.sampleSiteIdSpecifiedField = value
                ' A separate notification for the flag, so listeners see two events when a caller
                ' sets both id and flag.
                Me.RaisePropertyChanged("sampleSiteIdSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property dataOwner() As String
            Get
                Return Me.dataOwnerField
            End Get
            Set
                Me.dataOwnerField = value
                Me.RaisePropertyChanged("dataOwner")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property datum() As String
            Get
                Return Me.datumField
            End Get
            Set
                Me.datumField = value
                Me.RaisePropertyChanged("datum")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property municipalityNo2007() As Integer
            Get
                Return Me.municipalityNo2007Field
            End Get
            Set
                Me.municipalityNo2007Field = value
                ' Always serialized, so assigning 0 and never assigning look identical in the XML.
                Me.RaisePropertyChanged("municipalityNo2007")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property utmZone() As Integer
            Get
                Return Me.utmZoneField
            End Get
            Set
                Me.utmZoneField = value
                Me.RaisePropertyChanged("utmZone")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property XUtm() As Integer
            Get
                Return Me.XUtmField
            End Get
            Set
                Me.XUtmField = value
                Me.RaisePropertyChanged("XUtm")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property YUtm() As Integer
            Get
                Return Me.YUtmField
            End Get
            Set
                Me.YUtmField = value
                Me.RaisePropertyChanged("YUtm")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property sampleSiteName() As String
            Get
                Return Me.sampleSiteNameField
            End Get
            Set
                Me.sampleSiteNameField = value
                ' sampleSiteName is text and omitted from the XML when left at Nothing.
                Me.RaisePropertyChanged("sampleSiteName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property sampleSiteAddress() As String
            Get
                Return Me.sampleSiteAddressField
            End Get
            Set
                Me.sampleSiteAddressField = value
                ' sampleSiteAddress is the last element, at Order 9.
                Me.RaisePropertyChanged("sampleSiteAddress")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class sampleStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' sampleStruktur holds the general data of a sample. Three value members, client,
        ''' laboratoryReceivedDate and resampleStatus, each have a Specified flag controlling
        ''' whether they are written; the others are Strings, omitted when Nothing, plus a repeated
        ''' supplRemarks list at Order 10.
        ''' </summary>
        Private clientField As Integer
        
        ''' <summary>
        ''' Only when this is True does the client element go out. On reading, it turns True when a
        ''' client element is present.
        ''' </summary>
        Private clientSpecifiedField As Boolean
        
        Private clientNameField As String
        
        Private laboratoryField As String
        
        ''' <summary>
        ''' A Date member, written as an xs:dateTime when its flag is True. XmlSerializer writes the
        ''' DateTime's Kind into the text: a Utc value ends with Z, a Local value with its offset,
        ''' and an Unspecified value has no suffix, so the Kind the caller sets changes the XML.
        ''' </summary>
        Private laboratoryReceivedDateField As Date
        
        ''' <summary>
        ''' Leaving this False keeps the default Date value from being sent as if it were a real
        ''' received date.
        ''' </summary>
        Private laboratoryReceivedDateSpecifiedField As Boolean
        
        Private referenceNoField As String
        
        Private remarkField As String
        
        ''' <summary>
        ''' resampleStatus is a Double with its own flag, so it can be left out. When sent, it is
        ''' formatted culture-independently, like the other Double members here.
        ''' </summary>
        Private resampleStatusField As Double
        
        Private resampleStatusSpecifiedField As Boolean
        
        ''' <summary>
        ''' sampleDate is a String, unlike laboratoryReceivedDate, so it goes out exactly as written
        ''' and is never parsed or checked as a date.
        ''' </summary>
        Private sampleDateField As String
        
        Private sampleLocalityField As String
        
        Private sampledByField As String
        
        ''' <summary>
        ''' supplRemarks is a repeated list written as supplRemarks elements, one per
        ''' supplRemarksStruktur, with no wrapper element.
        ''' </summary>
        Private supplRemarksField As supplRemarksStruktur()
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property client() As Integer
            Get
                Return Me.clientField
            End Get
            Set
                Me.clientField = value
                ' Setting client alone is not enough to send it; clientSpecified must also be
                ' True.
                Me.RaisePropertyChanged("client")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property clientSpecified() As Boolean
            Get
                Return Me.clientSpecifiedField
            End Get
            Set
                Me.clientSpecifiedField = value
                ' Raised for the flag by its own name, clientSpecified, separately from client.
                Me.RaisePropertyChanged("clientSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property clientName() As String
            Get
                Return Me.clientNameField
            End Get
            Set
                Me.clientNameField = value
                Me.RaisePropertyChanged("clientName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property laboratory() As String
            Get
                Return Me.laboratoryField
            End Get
            Set
                Me.laboratoryField = value
                Me.RaisePropertyChanged("laboratory")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property laboratoryReceivedDate() As Date
            Get
                Return Me.laboratoryReceivedDateField
            End Get
            Set
                Me.laboratoryReceivedDateField = value
                ' The new Date is stored as given, including its Kind, which later decides the
                ' suffix in the XML.
                Me.RaisePropertyChanged("laboratoryReceivedDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property laboratoryReceivedDateSpecified() As Boolean
            Get
                Return Me.laboratoryReceivedDateSpecifiedField
            End Get
            Set
                Me.laboratoryReceivedDateSpecifiedField = value
                ' The flag and the date are independent. Clearing the flag leaves the old date in
                ' memory but stops it from being written.
                Me.RaisePropertyChanged("laboratoryReceivedDateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property referenceNo() As String
            Get
                Return Me.referenceNoField
            End Get
            Set
                Me.referenceNoField = value
                Me.RaisePropertyChanged("referenceNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property remark() As String
            Get
                Return Me.remarkField
            End Get
            Set
                Me.remarkField = value
                Me.RaisePropertyChanged("remark")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property resampleStatus() As Double
            Get
                Return Me.resampleStatusField
            End Get
            Set
                Me.resampleStatusField = value
                ' Assigning resampleStatus does not set resampleStatusSpecified.
                Me.RaisePropertyChanged("resampleStatus")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property resampleStatusSpecified() As Boolean
            Get
                Return Me.resampleStatusSpecifiedField
            End Get
            Set
                Me.resampleStatusSpecifiedField = value
                Me.RaisePropertyChanged("resampleStatusSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property sampleDate() As String
            Get
                Return Me.sampleDateField
            End Get
            Set
                Me.sampleDateField = value
                ' Text is stored unchanged, so any date format the caller uses is sent as is.
                Me.RaisePropertyChanged("sampleDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property sampleLocality() As String
            Get
                Return Me.sampleLocalityField
            End Get
            Set
                Me.sampleLocalityField = value
                Me.RaisePropertyChanged("sampleLocality")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property sampledBy() As String
            Get
                Return Me.sampledByField
            End Get
            Set
                Me.sampledByField = value
                Me.RaisePropertyChanged("sampledBy")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("supplRemarks", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property supplRemarks() As supplRemarksStruktur()
            Get
                Return Me.supplRemarksField
            End Get
            Set
                Me.supplRemarksField = value
                ' Replacing the remarks array notifies listeners; adding to it means building a
                ' new array and assigning it here.
                Me.RaisePropertyChanged("supplRemarks")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class screen
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' screen holds a text Length, screenNo and intakeNo, then a Double top and bottom. It
        ''' refers to its intake only through the text intakeNo and carries no boreholeNo.
        ''' </summary>
        Private LengthField As String
        
        Private screenNoField As String
        
        ''' <summary>
        ''' This intakeNo must match the text intakeNo of an intake item to link the two; nothing
        ''' here checks that such an intake exists.
        ''' </summary>
        Private intakeNoField As String
        
        ''' <summary>
        ''' Always written, as 0 when never set, since no Specified flag exists for it.
        ''' </summary>
        Private topField As Double
        
        Private bottomField As Double
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property Length() As String
            Get
                Return Me.LengthField
            End Get
            Set
                Me.LengthField = value
                Me.RaisePropertyChanged("Length")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property screenNo() As String
            Get
                Return Me.screenNoField
            End Get
            Set
                Me.screenNoField = value
                ' screenNo is text, so numeric ordering of screens needs conversion first.
                Me.RaisePropertyChanged("screenNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property intakeNo() As String
            Get
                Return Me.intakeNoField
            End Get
            Set
                Me.intakeNoField = value
                Me.RaisePropertyChanged("intakeNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property top() As Double
            Get
                Return Me.topField
            End Get
            Set
                Me.topField = value
                Me.RaisePropertyChanged("top")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property bottom() As Double
            Get
                Return Me.bottomField
            End Get
            Set
                Me.bottomField = value
                ' The last element of screen, at Order 4, after top.
                Me.RaisePropertyChanged("bottom")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class soilSampleContentStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' soilSampleContentStruktur holds five of the six parts of airSampleContentStruktur,
        ''' without an air-specific part, and in a different order: identifier at 0, analyses at 1,
        ''' sample data at 2, borehole identifier at 3, site identifier at 4. Code that fills either
        ''' type cannot assume the same element sequence.
        ''' </summary>
        Private SampleIdentifierStrukturField As sampleIdentifierStruktur
        
        ''' <summary>
        ''' The repeated AnalysisStruktur elements come right after the identifier here, earlier
        ''' than in the air content type, and use the same flat, wrapper-free list form.
        ''' </summary>
        Private AnalysisStrukturField As analysisStruktur()
        
        ''' <summary>
        ''' The same sampleStruktur class as in the air content, so one sample object can be shared
        ''' between the two, with edits visible in both.
        ''' </summary>
        Private SampleStrukturField As sampleStruktur
        
        Private BoreholeIdentifierStrukturField As boreholeIdentifierStruktur
        
        Private SampleSiteIdentifierStrukturField As sampleSiteIdentifierStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property SampleIdentifierStruktur() As sampleIdentifierStruktur
            Get
                Return Me.SampleIdentifierStrukturField
            End Get
            Set
                Me.SampleIdentifierStrukturField = value
                ' The capitalized name matches the air content type's property, not the lowercase
                ' one in the delete and read types.
                Me.RaisePropertyChanged("SampleIdentifierStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("AnalysisStruktur", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property AnalysisStruktur() As analysisStruktur()
            Get
                Return Me.AnalysisStrukturField
            End Get
            Set
                Me.AnalysisStrukturField = value
                ' Assigning a new analyses array raises this; changing an item inside does not.
                Me.RaisePropertyChanged("AnalysisStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property SampleStruktur() As sampleStruktur
            Get
                Return Me.SampleStrukturField
            End Get
            Set
                Me.SampleStrukturField = value
                Me.RaisePropertyChanged("SampleStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property BoreholeIdentifierStruktur() As boreholeIdentifierStruktur
            Get
                Return Me.BoreholeIdentifierStrukturField
            End Get
            Set
                Me.BoreholeIdentifierStrukturField = value
                Me.RaisePropertyChanged("BoreholeIdentifierStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property SampleSiteIdentifierStruktur() As sampleSiteIdentifierStruktur
            Get
                Return Me.SampleSiteIdentifierStrukturField
            End Get
            Set
                Me.SampleSiteIdentifierStrukturField = value
                ' The last element, at Order 4. Here the site identifier follows the borehole
                ' identifier, the reverse of the air content order.
                Me.RaisePropertyChanged("SampleSiteIdentifierStruktur")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class soilSampleCreateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' soilSampleCreateResponse returns the receipt first and then a soilSampleReadStruktur,
        ''' which holds only a sample identifier, so the reply identifies the new sample but does
        ''' not repeat its content.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        ''' <summary>
        ''' Nothing when the reply has no soilSampleReadStruktur element; check before reading the
        ''' identifier inside.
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
                ' Raised on replacement of the receipt, including once during deserialization,
                ' when no one listens yet.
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class soilSampleDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' soilSampleDeleteResponse holds the delete receipt only.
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
                ' Stores any receipt, or Nothing, without checks.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class soilSampleDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' soilSampleDeleteStruktur names the sample to delete through one lowercase
        ''' sampleIdentifierStruktur element, the same shape as airSampleDeleteStruktur.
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
                ' A request with this field left at Nothing sends an empty element with no
                ' identifier.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class soilSampleReadResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' soilSampleReadResponse lists the receipt first and then the full
        ''' soilSampleContentStruktur. The content can be placed straight into a
        ''' soilSampleUpdateStruktur, since both hold the same class.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        ''' <summary>
        ''' Shared by reference once assigned elsewhere; editing it for an update also changes what
        ''' this response holds.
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
                ' Replacing the content object raises this wrapper's event; edits inside the
                ' content raise only on the content object.
                Me.RaisePropertyChanged("soilSampleContentStruktur")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class soilSampleReadStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' soilSampleReadStruktur carries one lowercase sampleIdentifierStruktur, the same shape as
        ''' the delete requests but a separate XML type.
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
                ' Raised on assignment; the identifier itself is stored by reference.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class soilSampleStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' soilSampleStruktur defines no members and serializes to an empty element of its own type
        ''' name.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class soilSampleUpdateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' soilSampleUpdateResponse returns only a receipt.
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
                ' No validation of the receipt occurs when it is assigned.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class soilSampleUpdateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' soilSampleUpdateStruktur sends a whole soilSampleContentStruktur, so an update carries
        ''' every part of the sample that is set, in the content type's own element order.
        ''' </summary>
        Private soilSampleContentStrukturField As soilSampleContentStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property soilSampleContentStruktur() As soilSampleContentStruktur
            Get
                ' Returns the stored content object itself, not a copy.
                Return Me.soilSampleContentStrukturField
            End Get
            Set
                Me.soilSampleContentStrukturField = value
                ' Raised only when the content object is replaced.
                Me.RaisePropertyChanged("soilSampleContentStruktur")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class supplRemarksStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' supplRemarksStruktur holds an Integer remarkId and text remark and remarkType. remarkId
        ''' has no Specified flag, so it is always written, and a new item sends 0.
        ''' </summary>
        Private remarkIdField As Integer
        
        Private remarkField As String
        
        ''' <summary>
        ''' remarkType is free text; this type does not restrict it to any set of values.
        ''' </summary>
        Private remarkTypeField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property remarkId() As Integer
            Get
                Return Me.remarkIdField
            End Get
            Set
                Me.remarkIdField = value
                ' Assigning remarkId notifies listeners of this item only; the sampleStruktur
                ' holding the list is not told.
                Me.RaisePropertyChanged("remarkId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property remark() As String
            Get
                Return Me.remarkField
            End Get
            Set
                Me.remarkField = value
                ' A remark left at Nothing is omitted from its item's XML.
                Me.RaisePropertyChanged("remark")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property remarkType() As String
            Get
                Return Me.remarkTypeField
            End Get
            Set
                Me.remarkTypeField = value
                ' The last element of an item, at Order 2.
                Me.RaisePropertyChanged("remarkType")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class waterSampleStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' waterSampleStruktur holds seven Integer values, colour, evaluationLaboratory,
        ''' evaluationSite, extent, look, odeur and taste, each paired with its own Specified flag,
        ''' plus the text evaluationReferenceNo without a flag. An Integer is sent only when its
        ''' flag is True. A new object with all flags False therefore serializes to an element
        ''' containing nothing but evaluationReferenceNo, and only if that text is set.
        ''' </summary>
        Private colourField As Integer
        
        ''' <summary>
        ''' colourSpecified decides whether colour is written, and it becomes True on reading when a
        ''' colour element is present.
        ''' </summary>
        Private colourSpecifiedField As Boolean
        
        ''' <summary>
        ''' evaluationLaboratory is an Integer code here, while sampleStruktur's laboratory is text;
        ''' the two are separate values.
        ''' </summary>
        Private evaluationLaboratoryField As Integer
        
        Private evaluationLaboratorySpecifiedField As Boolean
        
        ''' <summary>
        ''' The only member without a flag. Being a String, it is already omitted when Nothing.
        ''' </summary>
        Private evaluationReferenceNoField As String
        
        Private evaluationSiteField As Integer
        
        Private evaluationSiteSpecifiedField As Boolean
        
        ''' <summary>
        ''' extent is written at Order 4, only when extentSpecified is True.
        ''' </summary>
        Private extentField As Integer
        
        Private extentSpecifiedField As Boolean
        
        Private lookField As Integer
        
        Private lookSpecifiedField As Boolean
        
        Private odeurField As Integer
        
        Private odeurSpecifiedField As Boolean
        
        Private tasteField As Integer
        
        Private tasteSpecifiedField As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property colour() As Integer
            Get
                Return Me.colourField
            End Get
            Set
                Me.colourField = value
                ' Setting colour leaves colourSpecified as it was. For example, assigning 3
                ' without setting the flag writes no colour element.
                Me.RaisePropertyChanged("colour")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property colourSpecified() As Boolean
            Get
                Return Me.colourSpecifiedField
            End Get
            Set
                Me.colourSpecifiedField = value
                ' A separate notification for the flag; setting value and flag together raises two
                ' events.
                Me.RaisePropertyChanged("colourSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property evaluationLaboratory() As Integer
            Get
                Return Me.evaluationLaboratoryField
            End Get
            Set
                Me.evaluationLaboratoryField = value
                Me.RaisePropertyChanged("evaluationLaboratory")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property evaluationLaboratorySpecified() As Boolean
            Get
                Return Me.evaluationLaboratorySpecifiedField
            End Get
            Set
                Me.evaluationLaboratorySpecifiedField = value
                Me.RaisePropertyChanged("evaluationLaboratorySpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property evaluationReferenceNo() As String
            Get
                Return Me.evaluationReferenceNoField
            End Get
            Set
                Me.evaluationReferenceNoField = value
                ' evaluationReferenceNo is written exactly as given.
                Me.RaisePropertyChanged("evaluationReferenceNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property evaluationSite() As Integer
            Get
                Return Me.evaluationSiteField
            End Get
            Set
                Me.evaluationSiteField = value
                Me.RaisePropertyChanged("evaluationSite")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property evaluationSiteSpecified() As Boolean
            Get
                Return Me.evaluationSiteSpecifiedField
            End Get
            Set
                Me.evaluationSiteSpecifiedField = value
                Me.RaisePropertyChanged("evaluationSiteSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property extent() As Integer
            Get
                Return Me.extentField
            End Get
            Set
                Me.extentField = value
                ' Like the other Integer members, extent needs its flag set to be sent.
                Me.RaisePropertyChanged("extent")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property extentSpecified() As Boolean
            Get
                Return Me.extentSpecifiedField
            End Get
            Set
                Me.extentSpecifiedField = value
                Me.RaisePropertyChanged("extentSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property look() As Integer
            Get
                Return Me.lookField
            End Get
            Set
                Me.lookField = value
                Me.RaisePropertyChanged("look")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property lookSpecified() As Boolean
            Get
                Return Me.lookSpecifiedField
            End Get
            Set
                Me.lookSpecifiedField = value
                Me.RaisePropertyChanged("lookSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property odeur() As Integer
            Get
                Return Me.odeurField
            End Get
            Set
                Me.odeurField = value
                ' The element name odeur is spelled exactly as the property; renaming the property
                ' would change the XML.
                Me.RaisePropertyChanged("odeur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property odeurSpecified() As Boolean
            Get
                Return Me.odeurSpecifiedField
            End Get
            Set
                Me.odeurSpecifiedField = value
                Me.RaisePropertyChanged("odeurSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property taste() As Integer
            Get
                Return Me.tasteField
            End Get
            Set
                Me.tasteField = value
                ' taste is the last element, at Order 7, sent only when tasteSpecified is True.
                Me.RaisePropertyChanged("taste")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tasteSpecified() As Boolean
            Get
                Return Me.tasteSpecifiedField
            End Get
            Set
                Me.tasteSpecifiedField = value
                ' After deserialization, this flag tells whether a 0 in taste came from the XML or
                ' is just the default.
                Me.RaisePropertyChanged("tasteSpecified")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class waterSampleUpdateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' waterSampleUpdateResponse returns only the update receipt.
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
                ' Raised once the receipt is replaced; the response has no other members.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class watlevMP
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' watlevMP holds a text Length, watlevMPNo and boreholeNo, then an Integer intakeNo and
        ''' elevation. Neither Integer has a Specified flag, so both are always written, and unset
        ''' values go out as 0.
        ''' </summary>
        Private LengthField As String
        
        Private watlevMPNoField As String
        
        Private boreholeNoField As String
        
        ''' <summary>
        ''' intakeNo is an Integer here but text in intake and screen, so linking requires parsing
        ''' the text side. An intake whose number is not numeric cannot be referenced from this
        ''' type.
        ''' </summary>
        Private intakeNoField As Integer
        
        ''' <summary>
        ''' elevation is an Integer, so fractional values cannot be stored. A value such as 12.7
        ''' would have to be rounded or truncated by the caller before assignment.
        ''' </summary>
        Private elevationField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property Length() As String
            Get
                Return Me.LengthField
            End Get
            Set
                Me.LengthField = value
                Me.RaisePropertyChanged("Length")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property watlevMPNo() As String
            Get
                Return Me.watlevMPNoField
            End Get
            Set
                Me.watlevMPNoField = value
                ' watlevMPNo is text and keeps any leading zeros.
                Me.RaisePropertyChanged("watlevMPNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                Me.boreholeNoField = value
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property intakeNo() As Integer
            Get
                Return Me.intakeNoField
            End Get
            Set
                Me.intakeNoField = value
                ' Always serialized; assigning 0 and leaving unset produce the same XML.
                Me.RaisePropertyChanged("intakeNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property elevation() As Integer
            Get
                Return Me.elevationField
            End Get
            Set
                Me.elevationField = value
                ' The last element of watlevMP, at Order 4.
                Me.RaisePropertyChanged("elevation")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The same snapshot of the hidden event field used throughout, so an unsubscribed
            ' object raises nothing.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
End Namespace
