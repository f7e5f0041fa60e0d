' Defines plain data classes that XmlSerializer reads from and writes to XML elements in one
' shared XML namespace, with each class standing for one element's content. Each class stores its
' values in private fields and exposes them through properties; every setter stores the value and
' then calls RaisePropertyChanged, which raises the INotifyPropertyChanged event with that
' property's name. The Order numbers on the properties fix the sequence of child elements.
' Optional integer and date values are paired with a Specified flag that XmlSerializer checks
' before writing the value. Some classes hold others by reference, such as receiptStruktur,
' sampleIdStruktur and soilSampleContentStruktur.
Option Strict On
Option Explicit On


Namespace BBoringProd20
    
    ''' <summary>
    ''' Holds a single nested soilSampleContentStruktur element. The XmlType namespace applies to
    ''' this type, while Unqualified on the property writes the child element without a namespace
    ''' prefix.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class soilSampleCreateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' While this is Nothing, XmlSerializer writes no soilSampleContentStruktur element,
        ''' because the property is not marked IsNullable.
        ''' </summary>
        Private soilSampleContentStrukturField As soilSampleContentStruktur
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property soilSampleContentStruktur() As soilSampleContentStruktur
            Get
                Return Me.soilSampleContentStrukturField
            End Get
            Set
                ' The value is stored before the event is raised, so a handler that reads the
                ' property back sees the new value. The event is raised even when the new value
                ' equals the old one.
                Me.soilSampleContentStrukturField = value
                Me.RaisePropertyChanged("soilSampleContentStruktur")
            End Set
        End Property
        
        ''' <summary>
        ''' Declared as the INotifyPropertyChanged member so that binding code can subscribe without
        ''' knowing the concrete class.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so setters work the same with
            ' or without subscribers.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Carries one receiptStruktur and nothing else, the same shape as projectPhaseDeleteResponse
    ''' below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class waterSampleDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' When the incoming XML has no receiptStruktur element, this field stays Nothing, so
        ''' callers must check it before reading the receipt.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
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
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Wraps one sampleIdentifierStruktur. The nested object is held by reference, so changing its
    ''' members afterwards raises no event on this wrapper.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class waterSampleDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private sampleIdentifierStrukturField As sampleIdentifierStruktur
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property sampleIdentifierStruktur() As sampleIdentifierStruktur
            Get
                Return Me.sampleIdentifierStrukturField
            End Get
            Set
                Me.sampleIdentifierStrukturField = value
                Me.RaisePropertyChanged("sampleIdentifierStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Seven elements are written in the order 0 to 6. The four value-type members (localityId,
    ''' sampleDateEnd, sampleDateStart, samplingFirm) each have a Specified flag. The three string
    ''' members are simply left out when they are Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class sampleSearchByLocalityStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Integer defaults to 0. Only the matching Specified flag separates "send 0" from "send
        ''' nothing".
        ''' </summary>
        Private localityIdField As Integer
        
        Private localityIdFieldSpecified As Boolean
        
        Private localityIdSYSField As String
        
        Private projectField As String
        
        Private sampleDateEndField As Date
        
        Private sampleDateEndFieldSpecified As Boolean
        
        Private sampleDateStartField As Date
        
        Private sampleDateStartFieldSpecified As Boolean
        
        Private sampledByField As String
        
        Private samplingFirmField As Integer
        
        Private samplingFirmFieldSpecified As Boolean
        
        ''' <summary>
        ''' Setting this property does not set localityIdSpecified. For example, with localityId =
        ''' 42 and localityIdSpecified still False, XmlSerializer writes no localityId element at
        ''' all. Both must be set for the value to go out. On reading, the serializer sets the flag
        ''' to True when the element is present.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property localityId() As Integer
            Get
                Return Me.localityIdField
            End Get
            Set
                Me.localityIdField = value
                Me.RaisePropertyChanged("localityId")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer links it to localityId
        ''' only because its name is that property's name followed by Specified, so renaming either
        ''' breaks the pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property localityIdSpecified() As Boolean
            Get
                Return Me.localityIdFieldSpecified
            End Get
            Set
                Me.localityIdFieldSpecified = value
                Me.RaisePropertyChanged("localityIdSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Strings have no Specified flag. Nothing omits the element, while an empty string is
        ''' written as an empty element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property localityIdSYS() As String
            Get
                Return Me.localityIdSYSField
            End Get
            Set
                Me.localityIdSYSField = value
                Me.RaisePropertyChanged("localityIdSYS")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property project() As String
            Get
                Return Me.projectField
            End Get
            Set
                Me.projectField = value
                Me.RaisePropertyChanged("project")
            End Set
        End Property
        
        ''' <summary>
        ''' The start and end dates are independent. Nothing in this class checks that
        ''' sampleDateStart comes before sampleDateEnd, or that either flag is set when the other
        ''' is.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property sampleDateEnd() As Date
            Get
                Return Me.sampleDateEndField
            End Get
            Set
                Me.sampleDateEndField = value
                Me.RaisePropertyChanged("sampleDateEnd")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleDateEndSpecified() As Boolean
            Get
                Return Me.sampleDateEndFieldSpecified
            End Get
            Set
                Me.sampleDateEndFieldSpecified = value
                Me.RaisePropertyChanged("sampleDateEndSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Written after sampleDateEnd because its Order of 4 follows 3. Changing Order numbers
        ''' reorders the child elements the receiving side reads.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property sampleDateStart() As Date
            Get
                Return Me.sampleDateStartField
            End Get
            Set
                Me.sampleDateStartField = value
                Me.RaisePropertyChanged("sampleDateStart")
            End Set
        End Property
        
        ''' <summary>
        ''' Leaving this False while only sampleDateEnd is flagged sends an end date with no start
        ''' date.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleDateStartSpecified() As Boolean
            Get
                Return Me.sampleDateStartFieldSpecified
            End Get
            Set
                Me.sampleDateStartFieldSpecified = value
                Me.RaisePropertyChanged("sampleDateStartSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property sampledBy() As String
            Get
                Return Me.sampledByField
            End Get
            Set
                Me.sampledByField = value
                Me.RaisePropertyChanged("sampledBy")
            End Set
        End Property
        
        ''' <summary>
        ''' Typed as Integer, with samplingFirmSpecified controlling whether it is written, in the
        ''' same way as localityId.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property samplingFirm() As Integer
            Get
                Return Me.samplingFirmField
            End Get
            Set
                Me.samplingFirmField = value
                Me.RaisePropertyChanged("samplingFirm")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property samplingFirmSpecified() As Boolean
            Get
                Return Me.samplingFirmFieldSpecified
            End Get
            Set
                Me.samplingFirmFieldSpecified = value
                Me.RaisePropertyChanged("samplingFirmSpecified")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' One entry of a search result: a pcJupiterXLTable string followed by an optional integer
    ''' sampleId.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class sampleIdStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private pcJupiterXLTableField As String
        
        Private sampleIdField As Integer
        
        Private sampleIdFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property pcJupiterXLTable() As String
            Get
                Return Me.pcJupiterXLTableField
            End Get
            Set
                Me.pcJupiterXLTableField = value
                Me.RaisePropertyChanged("pcJupiterXLTable")
            End Set
        End Property
        
        ''' <summary>
        ''' When read from XML without a sampleId element, this stays 0 and sampleIdSpecified stays
        ''' False. Check the flag before trusting the number.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property sampleId() As Integer
            Get
                Return Me.sampleIdField
            End Get
            Set
                Me.sampleIdField = value
                Me.RaisePropertyChanged("sampleId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleIdSpecified() As Boolean
            Get
                Return Me.sampleIdFieldSpecified
            End Get
            Set
                Me.sampleIdFieldSpecified = value
                Me.RaisePropertyChanged("sampleIdSpecified")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Pairs a receipt with a list of sampleIdStruktur entries. The two are separate properties,
    ''' and nothing here ties the number of entries to anything in the receipt.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class sampleSearchResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private receiptStrukturField As receiptStruktur
        
        ''' <summary>
        ''' Held as a plain array. The setter replaces the whole reference, so writing into one slot
        ''' of the array raises no PropertyChanged.
        ''' </summary>
        Private sampleIdStrukturField() As sampleIdStruktur
        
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
        ''' Because XmlElement is used rather than XmlArray, the entries are written as repeated
        ''' sibling sampleIdStruktur elements with no wrapper element. IsNullable makes a Nothing
        ''' slot come out as an element marked xsi:nil. For example, an array of three whose middle
        ''' entry is Nothing gives three siblings, the second of them nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("sampleIdStruktur", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=1)>  _
        Public Property sampleIdStruktur() As sampleIdStruktur()
            Get
                Return Me.sampleIdStrukturField
            End Get
            Set
                ' Assigning the same array again still raises the event, since the setter does not
                ' compare references.
                Me.sampleIdStrukturField = value
                Me.RaisePropertyChanged("sampleIdStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Search criteria made of a project string and a project phase, which can be given as the
    ''' integer projectPhaseId, the string projectPhaseIdSYS, or both, written in the order 0 to 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class sampleSearchByProjectPhaseStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private projectField As String
        
        ''' <summary>
        ''' Like the other integer fields, this is written only when projectPhaseIdFieldSpecified is
        ''' True.
        ''' </summary>
        Private projectPhaseIdField As Integer
        
        Private projectPhaseIdFieldSpecified As Boolean
        
        Private projectPhaseIdSYSField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property project() As String
            Get
                Return Me.projectField
            End Get
            Set
                Me.projectField = value
                Me.RaisePropertyChanged("project")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property projectPhaseId() As Integer
            Get
                Return Me.projectPhaseIdField
            End Get
            Set
                Me.projectPhaseIdField = value
                Me.RaisePropertyChanged("projectPhaseId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property projectPhaseIdSpecified() As Boolean
            Get
                Return Me.projectPhaseIdFieldSpecified
            End Get
            Set
                Me.projectPhaseIdFieldSpecified = value
                Me.RaisePropertyChanged("projectPhaseIdSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Written after projectPhaseId. This class does not enforce that only one of the two phase
        ''' identifiers is filled in.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property projectPhaseIdSYS() As String
            Get
                Return Me.projectPhaseIdSYSField
            End Get
            Set
                Me.projectPhaseIdSYSField = value
                Me.RaisePropertyChanged("projectPhaseIdSYS")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Same single-receipt shape as waterSampleDeleteResponse, kept as its own class so that
    ''' XmlSerializer can map it to its own XML type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class projectPhaseDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private receiptStrukturField As receiptStruktur
        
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
            ' Each class declares its own copy of this helper, so a change to how events are
            ' raised has to be made in every class.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
