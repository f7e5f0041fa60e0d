' Defines data classes that XmlSerializer maps to and from XML elements. The classes are a wrapper
' around a boreholeEnvironmentStruktur, responses that pair results with a receiptStruktur, a
' borehole-number query, a four-coordinate bounding box, and integer or string locality
' identifiers. Each class keeps its values in private fields behind properties. Every setter
' stores the new value and then calls that class's own RaisePropertyChanged, which raises
' PropertyChanged for any subscribed listener. The Order value on each element attribute fixes the
' sequence in which child elements are written and read, independent of field or property order.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace BBoringProd20
    
    ''' <summary>
    ''' The XmlType namespace places this type in the service's XML namespace, while the Unqualified
    ''' Form on each member writes child elements without a namespace. The exchanged XML only
    ''' matches while both settings stay as they are.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class boreholeEnvironmentUpdateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Stays Nothing until it is assigned or deserialized. While it is Nothing, XmlSerializer
        ''' writes no boreholeEnvironmentStruktur element for this object.
        ''' </summary>
        Private boreholeEnvironmentStrukturField As boreholeEnvironmentStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeEnvironmentStruktur() As boreholeEnvironmentStruktur
            Get
                Return Me.boreholeEnvironmentStrukturField
            End Get
            Set
                ' The value is stored before notifying, so a PropertyChanged handler that reads
                ' the property already sees the new value. The event fires on every assignment,
                ' even when the same object is assigned again.
                Me.boreholeEnvironmentStrukturField = value
                Me.RaisePropertyChanged("boreholeEnvironmentStruktur")
            End Set
        End Property
        
        ''' <summary>
        ''' Implements INotifyPropertyChanged so data binding can observe these objects. VB backs
        ''' this event with the hidden PropertyChangedEvent field that RaisePropertyChanged reads.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so a derived class can raise notifications for its own properties through the
        ''' same path the setters use.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copies the delegate into a local before testing it. A handler removed on another
            ' thread between the test and the call therefore cannot leave a Nothing delegate to be
            ' invoked.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing, and nothing is raised. Setting
            ' properties before anything binds only stores the values.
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
    Public Class boreholeEnvironmentReadResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Order 0 places this element before receiptStruktur (Order 1), so the XML reads
        ''' boreholeEnvironmentStruktur first and the receipt second.
        ''' </summary>
        Private boreholeEnvironmentStrukturField As boreholeEnvironmentStruktur
        
        ''' <summary>
        ''' Once any member has an Order, XmlSerializer requires an Order on every serialized
        ''' member. A new property added here would need its own value, such as 2, or building the
        ''' serializer fails.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeEnvironmentStruktur() As boreholeEnvironmentStruktur
            Get
                Return Me.boreholeEnvironmentStrukturField
            End Get
            Set
                Me.boreholeEnvironmentStrukturField = value
                Me.RaisePropertyChanged("boreholeEnvironmentStruktur")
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
                ' The string passed must match the property name exactly, because binding
                ' listeners compare it against property names to decide what to refresh.
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same snapshot-then-test pattern as the other classes, so each class notifies
            ' independently with no shared state.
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
    Public Class boreholeEnvironmentReadStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' A single string query value. When it is Nothing, no boreholeNo element is written, and
        ''' the request carries an empty structure.
        ''' </summary>
        Private boreholeNoField As String
        
        '''<remarks/>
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
    Public Class boreholeBoundingBoxSearchResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Serialized through XmlArray and XmlArrayItem as a boreholes wrapper holding one
        ''' boreholeNo element per entry. For example, a two-entry array becomes boreholes
        ''' containing two boreholeNo children.
        ''' </summary>
        Private boreholesField() As String
        
        ''' <summary>
        ''' The receipt for the search, written as an rstr element after the boreholes wrapper
        ''' because of Order 1.
        ''' </summary>
        Private rstrField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0),  _
         System.Xml.Serialization.XmlArrayItemAttribute("boreholeNo", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property boreholes() As String()
            Get
                ' Returns the array itself, so a caller that changes an entry changes this
                ' object's data without raising PropertyChanged.
                Return Me.boreholesField
            End Get
            Set
                ' Only replacing the whole array raises the event. Changing entries in place does
                ' not.
                Me.boreholesField = value
                Me.RaisePropertyChanged("boreholes")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property rstr() As receiptStruktur
            Get
                Return Me.rstrField
            End Get
            Set
                Me.rstrField = value
                Me.RaisePropertyChanged("rstr")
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
    Public Class boreholeBoundingBoxSearchStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' All four coordinates are Double value types with no Specified companions. Each one is
        ''' therefore always written, and an unassigned coordinate goes out as 0.
        ''' </summary>
        Private maxXUtm32Euref89Field As Double
        
        Private maxYUtm32Euref89Field As Double
        
        Private minXUtm32Euref89Field As Double
        
        ''' <summary>
        ''' The elements are written in Order sequence maxX, maxY, minX, minY, not in the
        ''' declaration sequence min fields follow max fields here. A receiver expecting that fixed
        ''' sequence depends on the Order values below.
        ''' </summary>
        Private minYUtm32Euref89Field As Double
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property maxXUtm32Euref89() As Double
            Get
                Return Me.maxXUtm32Euref89Field
            End Get
            Set
                ' Values are stored as given, and nothing in this class checks that a max exceeds
                ' its min. For example, minX 500000 with maxX 510000 and minY 6100000 with maxY
                ' 6110000 describe a box 10000 wide and 10000 high in the same units.
                Me.maxXUtm32Euref89Field = value
                Me.RaisePropertyChanged("maxXUtm32Euref89")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property maxYUtm32Euref89() As Double
            Get
                Return Me.maxYUtm32Euref89Field
            End Get
            Set
                Me.maxYUtm32Euref89Field = value
                Me.RaisePropertyChanged("maxYUtm32Euref89")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property minXUtm32Euref89() As Double
            Get
                Return Me.minXUtm32Euref89Field
            End Get
            Set
                Me.minXUtm32Euref89Field = value
                Me.RaisePropertyChanged("minXUtm32Euref89")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property minYUtm32Euref89() As Double
            Get
                Return Me.minYUtm32Euref89Field
            End Get
            Set
                Me.minYUtm32Euref89Field = value
                Me.RaisePropertyChanged("minYUtm32Euref89")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Raised after each coordinate is stored. Setting all four coordinates fires four separate
        ''' notifications, not one for the whole box.
        ''' </summary>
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
    Public Class localityPlantDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The receipt is this response's only member. A caller reads the outcome of the delete
        ''' from it.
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
        
        ''' <summary>
        ''' Same notification path as the other classes. Each setter here passes the literal
        ''' property name.
        ''' </summary>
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
    Public Class localityPlantDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Both identifiers are Integer with no Specified flag, so both are always serialized. An
        ''' identifier that is never assigned is sent as 0 rather than omitted.
        ''' </summary>
        Private drwPlantIdField As Integer
        
        ''' <summary>
        ''' Written after drwPlantId because of Order 1. A request therefore always carries
        ''' drwPlantId followed by localityId.
        ''' </summary>
        Private localityIdField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property drwPlantId() As Integer
            Get
                Return Me.drwPlantIdField
            End Get
            Set
                Me.drwPlantIdField = value
                Me.RaisePropertyChanged("drwPlantId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property localityId() As Integer
            Get
                Return Me.localityIdField
            End Get
            Set
                Me.localityIdField = value
                Me.RaisePropertyChanged("localityId")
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
    Public Class localityDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The receipt is this response's only member, the same shape as the plant delete response
        ''' above.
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
    Public Class localityDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private localityIdField As Integer
        
        ''' <summary>
        ''' XmlSerializer consults this flag for localityId by its name-plus-Specified convention.
        ''' When it is False, no localityId element is written. When deserializing, the flag becomes
        ''' True if the element is present.
        ''' </summary>
        Private localityIdFieldSpecified As Boolean
        
        ''' <summary>
        ''' A string identifier written after localityId. When it is Nothing, no element is written.
        ''' Depending on what is set, a request can carry localityId, localityIdSYS, both, or
        ''' neither.
        ''' </summary>
        Private localityIdSYSField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property localityId() As Integer
            Get
                Return Me.localityIdField
            End Get
            Set
                ' Assigning localityId does not change localityIdSpecified. A value such as 42 is
                ' only written once the flag is also set True.
                Me.localityIdField = value
                Me.RaisePropertyChanged("localityId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property localityIdSpecified() As Boolean
            Get
                Return Me.localityIdFieldSpecified
            End Get
            Set
                ' Raises its own notification under the name localityIdSpecified, separate from
                ' the one for localityId. A listener sees two events when both are set.
                Me.localityIdFieldSpecified = value
                Me.RaisePropertyChanged("localityIdSpecified")
            End Set
        End Property
        
        '''<remarks/>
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
        
        ''' <summary>
        ''' Satisfies INotifyPropertyChanged for this class's three properties, including the
        ''' Specified flag.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' Skips the call when no handler is attached. Deserialization into an unbound object
            ' therefore raises nothing.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
