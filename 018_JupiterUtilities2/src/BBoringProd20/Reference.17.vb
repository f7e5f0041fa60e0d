' Plain data classes that XmlSerializer converts to and from XML elements for borehole document,
' lithology sample delete and sample reject messages. Each class keeps every value in a private
' field behind a property. Each setter stores the field first and then calls the class's own
' RaisePropertyChanged, so any INotifyPropertyChanged listener hears of every assignment. The
' XmlElement attributes fix each child element's name and its Order, which is the sequence the
' serializer writes and expects when reading. The response classes hold receiptStruktur and arrays
' of the other structures, so a whole nested object graph is serialized in one pass.
Option Strict On
Option Explicit On


Namespace BBoringProd20
    
    ''' <summary>
    ''' Serializable lets formatter-based serializers copy the object, and DebuggerStepThrough makes
    ''' the debugger step over these accessors. XmlType gives the type's XML name the service
    ''' namespace, while Form Unqualified on each property keeps its child elements without a
    ''' namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class sampleRejectRequestReadStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This defaults to False. It has no Specified companion, so the serializer always writes
        ''' it, and False is sent rather than left out.
        ''' </summary>
        Private includeRejectedSamplesField As Boolean
        
        ''' <summary>
        ''' This is only emitted when rejectIdFieldSpecified is True. A caller who sets rejectId
        ''' must also set rejectIdSpecified to True, or the value is silently dropped from the XML.
        ''' </summary>
        Private rejectIdField As Integer
        
        Private rejectIdFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property includeRejectedSamples() As Boolean
            Get
                Return Me.includeRejectedSamplesField
            End Get
            Set
                Me.includeRejectedSamplesField = value
                ' The event is raised only after the field is stored, so a listener that reads
                ' includeRejectedSamples inside its handler sees the new value.
                Me.RaisePropertyChanged("includeRejectedSamples")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property rejectId() As Integer
            Get
                Return Me.rejectIdField
            End Get
            Set
                Me.rejectIdField = value
                Me.RaisePropertyChanged("rejectId")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag itself out of the XML. XmlSerializer recognises the Specified
        ''' name suffix and reads the flag to decide whether rejectId is written. When it reads a
        ''' rejectId element, it sets the flag to True. The rejectId setter does not change this
        ''' flag.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rejectIdSpecified() As Boolean
            Get
                Return Me.rejectIdFieldSpecified
            End Get
            Set
                Me.rejectIdFieldSpecified = value
                Me.RaisePropertyChanged("rejectIdSpecified")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' The event's hidden backing delegate PropertyChangedEvent is copied into a local before
        ''' the test. A handler removed by another thread between the test and the call therefore
        ''' cannot leave a Nothing delegate to invoke. With no subscribers nothing happens, and the
        ''' event fires even when the new value equals the old one.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class sampleRejectRequestReadResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This is serialized first (Order 0). A Nothing value is left out of the XML rather than
        ''' written as an empty element.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        Private sampleRejectRequestStrukturListField() As sampleRejectRequestStruktur
        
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
        
        ''' <summary>
        ''' Each array item is written as its own sampleRejectRequestStrukturList element, with no
        ''' wrapper element. IsNullable makes a Nothing item appear as an element marked xsi:nil
        ''' instead of being dropped, so the item positions are kept. A Nothing array writes no
        ''' element at all.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("sampleRejectRequestStrukturList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property sampleRejectRequestStrukturList() As sampleRejectRequestStruktur()
            Get
                Return Me.sampleRejectRequestStrukturListField
            End Get
            Set
                Me.sampleRejectRequestStrukturListField = value
                Me.RaisePropertyChanged("sampleRejectRequestStrukturList")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' The local copy guards against an unsubscribe on another thread in the same way as in the
        ''' other classes here.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class boreholeBoreDocStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' A Nothing string is omitted from the XML. An empty string is written as an empty
        ''' element, so the two reach the service differently.
        ''' </summary>
        Private boreholeNoField As String
        
        ''' <summary>
        ''' The document's raw bytes are held here. A caller that keeps a reference to the array and
        ''' changes it afterwards changes what is serialized, without raising PropertyChanged.
        ''' </summary>
        Private docFileField() As Byte
        
        Private docTypeField As String
        
        Private versionNoField As Integer
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                Me.boreholeNoField = value
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property
        
        ''' <summary>
        ''' DataType base64Binary encodes the bytes as Base64 text, four characters for each started
        ''' group of three bytes. For example, 3 bytes become 4 characters, and 4 bytes become 8
        ''' characters including padding. A Nothing array leaves the element out.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="base64Binary", Order:=1)>  _
        Public Property docFile() As Byte()
            Get
                Return Me.docFileField
            End Get
            Set
                Me.docFileField = value
                Me.RaisePropertyChanged("docFile")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property docType() As String
            Get
                Return Me.docTypeField
            End Get
            Set
                Me.docTypeField = value
                Me.RaisePropertyChanged("docType")
            End Set
        End Property
        
        ''' <summary>
        ''' An Integer cannot be Nothing, so versionNo is always written, with 0 when never
        ''' assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property versionNo() As Integer
            Get
                Return Me.versionNoField
            End Get
            Set
                Me.versionNoField = value
                Me.RaisePropertyChanged("versionNo")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class boreholeBoreDocCreateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Each item carries only a fileId, one per stored file as returned by the service.
        ''' </summary>
        Private boreholeBoreDocReadStrukturField() As boreholeBoreDocReadStruktur
        
        Private receiptStrukturField As receiptStruktur
        
        ''' <summary>
        ''' This list is Order 0, ahead of the receipt, which is the reverse of
        ''' sampleRejectRequestReadResponse. IsNullable writes a Nothing item as an xsi:nil element,
        ''' so its index still lines up with its neighbours.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("boreholeBoreDocReadStruktur", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property boreholeBoreDocReadStruktur() As boreholeBoreDocReadStruktur()
            Get
                Return Me.boreholeBoreDocReadStrukturField
            End Get
            Set
                Me.boreholeBoreDocReadStrukturField = value
                Me.RaisePropertyChanged("boreholeBoreDocReadStruktur")
            End Set
        End Property
        
        ''' <summary>
        ''' The receipt comes after the list here. The Order values must match the sequence in the
        ''' incoming XML, because elements met out of the expected order are not bound to these
        ''' properties.
        ''' </summary>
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
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class boreholeBoreDocReadStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This is always serialized because it is a value type. An unassigned instance sends 0.
        ''' </summary>
        Private fileIdField As Integer
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property fileId() As Integer
            Get
                ' The getter just returns the stored number. Nothing checks that it is positive or
                ' refers to an existing file.
                Return Me.fileIdField
            End Get
            Set
                Me.fileIdField = value
                Me.RaisePropertyChanged("fileId")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class boreholeBoreDocDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private receiptStrukturField As receiptStruktur
        
        ''' <summary>
        ''' The receipt is the only element, so an empty or missing receipt element leaves this
        ''' property Nothing after deserialization.
        ''' </summary>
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
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class boreholeLithSampDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The borehole number and the sample numbers together identify which samples the delete
        ''' applies to.
        ''' </summary>
        Private boreholeNoField As String
        
        ''' <summary>
        ''' The array is stored as given. Duplicates and ordering are passed to the XML unchanged,
        ''' one element per entry.
        ''' </summary>
        Private sampleNoField() As Integer
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                Me.boreholeNoField = value
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property
        
        ''' <summary>
        ''' Each Integer becomes a repeated sampleNo element directly under the parent, with no
        ''' wrapper. For example, {4, 7} writes two sampleNo elements in that order. No IsNullable
        ''' is given because Integer items cannot be Nothing, and an empty or Nothing array writes
        ''' no sampleNo element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("sampleNo", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property sampleNo() As Integer()
            Get
                Return Me.sampleNoField
            End Get
            Set
                Me.sampleNoField = value
                Me.RaisePropertyChanged("sampleNo")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Every setter in this class routes through here with its own property name as a literal
        ''' string, so renaming a property also requires changing that string for listeners to match
        ''' it.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
