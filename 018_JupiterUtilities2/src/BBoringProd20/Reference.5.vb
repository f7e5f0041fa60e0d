' Plain data classes that XmlSerializer turns into, and reads back from, the request and response
' elements of a borehole web service. The request classes carry a borehole number with a list of
' layer numbers, or a single geotech id, or a wrapped geotech content structure. Each response
' carries one receipt structure. Every class follows one pattern: a private backing field per
' element, and a public property whose setter stores the value and then raises PropertyChanged
' with that property's name. Each class also sets an Order value that fixes the sequence in which
' child elements are written and expected. Values pass through with no checks.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace BBoringProd20
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeDepositEnvironmentDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Stays Nothing until assigned. Because this element is not marked nullable, XmlSerializer
        ''' writes no boreholeNo element at all while it is Nothing, rather than an empty or nil
        ''' one.
        ''' </summary>
        Private boreholeNoField As String
        
        ''' <summary>
        ''' Nullable Integer items let the array hold gaps. With IsNullable true on the property,
        ''' each Nothing item is written as an empty layerList element flagged xsi:nil instead of
        ''' being dropped, so later items keep their positions.
        ''' </summary>
        Private layerListField() As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Order 0 puts boreholeNo before every layerList element. Once one member of a class gives
        ''' an Order, XmlSerializer requires all serialized members of that class to give one, so
        ''' any new property here also needs an Order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                Me.boreholeNoField = value
                ' The value is stored before the event is raised, so a handler that reads the
                ' property back already sees the new value. The event fires on every assignment,
                ' even one that repeats the current value, and also when XmlSerializer fills the
                ' object during reading.
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlElement on an array means there is no wrapper element. Each item becomes its own
        ''' repeated layerList element directly under the parent, in array order. For example, items
        ''' 3, Nothing, 5 give three layerList elements, the middle one nil. A Nothing array writes
        ''' none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("layerList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property layerList() As System.Nullable(Of Integer)()
            Get
                Return Me.layerListField
            End Get
            Set
                ' The array reference is kept as given, not copied. Later changes to items of the
                ' caller's array show through this property without raising PropertyChanged.
                Me.layerListField = value
                Me.RaisePropertyChanged("layerList")
            End Set
        End Property
        
        ''' <summary>
        ''' Lets binding code or other listeners observe assignments. XmlSerializer ignores the
        ''' event, so handlers never affect what is written or read.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so no null check is needed. The
            ' name passed in must match the property name exactly, or a listener that looks the
            ' property up by name misses the change.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeClimateStratigraphyDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The only payload of this response. When it is Nothing, no receiptStruktur element is
        ''' written; when the element is absent on read, the property stays Nothing.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                Me.receiptStrukturField = value
                ' Raised after the field is updated, matching the other classes, so listeners read
                ' the newly assigned receipt.
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeClimateStratigraphyDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private boreholeNoField As String
        
        ''' <summary>
        ''' Same layout as the deposit-environment delete structure, with a borehole number followed
        ''' by nullable layer numbers. Only the class name, and so the XML type name, tells the two
        ''' apart.
        ''' </summary>
        Private layerListField() As System.Nullable(Of Integer)
        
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
        ''' On read, an xsi:nil layerList element becomes a Nothing entry rather than failing to
        ''' parse as an Integer.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("layerList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property layerList() As System.Nullable(Of Integer)()
            Get
                Return Me.layerListField
            End Get
            Set
                Me.layerListField = value
                ' Replacing the array raises the event. Changing one item inside the existing
                ' array does not.
                Me.RaisePropertyChanged("layerList")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeChronoStratigraphyDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the receipt for this response. Its structure comes entirely from the
        ''' receiptStruktur type, and Order 0 makes it the first and only child element.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                Me.receiptStrukturField = value
                ' Uses the literal property name, so renaming the property without this string
                ' stops listeners that match on the name.
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeChronoStratigraphyDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private boreholeNoField As String
        
        ''' <summary>
        ''' Both the borehole number and the layer list can be left unset. Each unset member simply
        ''' produces no elements, so an empty instance serializes to a bare parent element.
        ''' </summary>
        Private layerListField() As System.Nullable(Of Integer)
        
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
        ''' Unqualified form writes each layerList child without a namespace prefix, even though the
        ''' type itself belongs to the service namespace given on the class.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("layerList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property layerList() As System.Nullable(Of Integer)()
            Get
                Return Me.layerListField
            End Get
            Set
                Me.layerListField = value
                ' Fires on every assignment, including when the array is set to Nothing.
                Me.RaisePropertyChanged("layerList")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeGeotechDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Same single-receipt response shape as the other delete responses. It differs from them
        ''' only by its XML type name.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeGeotechDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' An Integer cannot be Nothing, so an instance whose id was never assigned carries 0.
        ''' Within this class, nothing allows the geotechId element to be left out.
        ''' </summary>
        Private geotechIdField As Integer
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property geotechId() As Integer
            Get
                Return Me.geotechIdField
            End Get
            Set
                Me.geotechIdField = value
                ' Assigning 0 explicitly still raises the event, even though the stored value is
                ' then indistinguishable from an unset one.
                Me.RaisePropertyChanged("geotechId")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeGeotechUpdateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The update response carries the same receipt element as the delete responses. Code that
        ''' reads receipts can therefore treat all of these responses alike.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeGeotechUpdateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' All of the update's data lives in this one nested object. XmlSerializer writes it as a
        ''' single child element containing that type's own members. While it is Nothing, the update
        ''' element is written empty.
        ''' </summary>
        Private boreholeGeotechContentStrukturField As boreholeGeotechContentStruktur
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeGeotechContentStruktur() As boreholeGeotechContentStruktur
            Get
                Return Me.boreholeGeotechContentStrukturField
            End Get
            Set
                Me.boreholeGeotechContentStrukturField = value
                ' Replacing the nested object raises the event. Assigning to members of the nested
                ' object raises nothing on this outer class.
                Me.RaisePropertyChanged("boreholeGeotechContentStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Builds a new PropertyChangedEventArgs on every call. The sender passed to handlers
            ' is always this instance.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
