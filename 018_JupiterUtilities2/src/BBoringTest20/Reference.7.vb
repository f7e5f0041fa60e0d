' Defines XML-serializable message objects for reading, updating and deleting water samples and
' for creating soil samples. Each class only holds child structures, which an XmlSerializer reads
' and writes in the element order given by each member's Order value. Read, update and delete
' responses carry a receiptStruktur. Update and create requests carry a content structure, and
' delete requests carry only a sampleIdentifierStruktur. Every property setter stores its value
' and then raises PropertyChanged through the class's own RaisePropertyChanged, so any assignment
' is reported, including those the serializer makes while reading a message.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace BBoringTest20
    
    ''' <summary>
    ''' Holds the answer to a water sample read, with the sample content written first (Order 0) and
    ''' the receipt second (Order 1). XmlType puts the type in the service namespace, while
    ''' Unqualified form writes its child elements without a namespace. Renaming a property or
    ''' changing an Order value therefore changes the XML the service sees.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class waterSampleReadResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing store for the content element; while it is Nothing the element is left out on
        ''' serialization, because the attribute does not set IsNullable.
        ''' </summary>
        Private waterSampleContentStrukturField As waterSampleContentStruktur
        
        ''' <summary>
        ''' Backing store for the receipt element, written after the content element; Nothing omits
        ''' it in the same way.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property waterSampleContentStruktur() As waterSampleContentStruktur
            Get
                Return Me.waterSampleContentStrukturField
            End Get
            Set
                ' The field is set before the event is raised, so a handler that reads the
                ' property already sees the new value.
                Me.waterSampleContentStrukturField = value
                ' There is no equality check, so assigning the same reference again still raises
                ' the event; the name passed must match the property name for bindings to refresh.
                Me.RaisePropertyChanged("waterSampleContentStruktur")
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
        
        ''' <summary>
        ''' Raised by each setter in this class with that property's name as the argument and this
        ''' object as the sender.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' PropertyChangedEvent is the hidden delegate field behind the event; copying it to a
            ' local means a handler removed on another thread between the check and the call
            ' cannot leave a null delegate to invoke.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing and nothing is raised, so setters stay
            ' cheap when no one listens.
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
    Public Class waterSampleUpdateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Update request body: only the water sample content, as a single element at Order 0; the
        ''' service answers with waterSampleUpdateResponse.
        ''' </summary>
        Private waterSampleContentStrukturField As waterSampleContentStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property waterSampleContentStruktur() As waterSampleContentStruktur
            Get
                Return Me.waterSampleContentStrukturField
            End Get
            Set
                Me.waterSampleContentStrukturField = value
                ' Same notify pattern as the read response: store first, then raise with the
                ' matching property name.
                Me.RaisePropertyChanged("waterSampleContentStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' Skipped when no handler is attached, as in every class here.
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
    Public Class waterSampleUpdateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The update response carries only a receipt, so callers get no sample content back from
        ''' an update.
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
                ' Raised even when the serializer fills the property while reading a response,
                ' though handlers are seldom attached by then.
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
    Public Class waterSampleDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' A delete request names the sample only by its identifier structure; no content is sent.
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
                ' The raised name is the property name, which here matches the lowercase type name
                ' it shares.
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
    Public Class waterSampleDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The delete response, like the update response, holds nothing but the receipt.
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
                ' Reports replacement of the whole receipt object; changes made inside the receipt
                ' are not seen here.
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
    Public Class soilSampleCreateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The soil sample create request wraps a single soilSampleContentStruktur at Order 0.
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
                ' Replacing the content object raises this event, but edits to its own properties
                ' raise events only on that content object.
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class soilSampleContentStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Unlike the other classes, the properties here are capitalized while the fields and types
        ''' are not. Element names come from the property names, so the XML uses the capitalized
        ''' forms, such as SampleIdentifierStruktur. Renaming a property here changes the element it
        ''' reads and writes.
        ''' </summary>
        Private sampleIdentifierStrukturField As sampleIdentifierStruktur
        
        ''' <summary>
        ''' Borehole identifier, written second (Order 1) after the sample identifier.
        ''' </summary>
        Private boreholeIdentifierStrukturField As boreholeIdentifierStruktur
        
        ''' <summary>
        ''' General sample data at Order 2, ahead of the site identifier and the soil-specific part.
        ''' </summary>
        Private sampleStrukturField As sampleStruktur
        
        ''' <summary>
        ''' Sample site identifier at Order 3.
        ''' </summary>
        Private sampleSiteIdentifierStrukturField As sampleSiteIdentifierStruktur
        
        ''' <summary>
        ''' Soil-specific sample data at Order 4, written just before the repeated analyses.
        ''' </summary>
        Private soilSampleStrukturField As soilSampleStruktur
        
        ''' <summary>
        ''' Analyses at Order 5. Each array entry becomes its own AnalysisStruktur element directly
        ''' under the content element, with no wrapping list element. A Nothing or empty array
        ''' writes no analysis elements.
        ''' </summary>
        Private analysisStrukturField() As analysisStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property SampleIdentifierStruktur() As sampleIdentifierStruktur
            Get
                Return Me.sampleIdentifierStrukturField
            End Get
            Set
                Me.sampleIdentifierStrukturField = value
                ' The raised name is the capitalized property name, not the field's lowercase
                ' spelling, so listeners must compare against that form.
                Me.RaisePropertyChanged("SampleIdentifierStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property SoilSampleStruktur() As soilSampleStruktur
            Get
                Return Me.soilSampleStrukturField
            End Get
            Set
                Me.soilSampleStrukturField = value
                Me.RaisePropertyChanged("SoilSampleStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("AnalysisStruktur", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property AnalysisStruktur() As analysisStruktur()
            Get
                ' Returns the array itself, so changing or replacing an entry in place raises no
                ' event; only assigning a whole new array does.
                Return Me.analysisStrukturField
            End Get
            Set
                ' When reading XML, the serializer gathers every AnalysisStruktur element into one
                ' array and assigns it here in a single call. One event is therefore raised for
                ' all analyses together.
                Me.analysisStrukturField = value
                Me.RaisePropertyChanged("AnalysisStruktur")
            End Set
        End Property
        
        ''' <summary>
        ''' Every property in this class reports through this one event, each with its own
        ''' capitalized name.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The local copy guards against a handler being removed between the null check and the
            ' call, as in the other classes.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Handlers run on the thread that set the property, and an exception a handler
                ' throws propagates back through the setter.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
End Namespace
