' Defines XML-serializable message types for a borehole geotechnical service. In each type,
' private backing fields sit behind public properties, and every property setter raises
' PropertyChanged on each assignment. Data is passed by nesting one type in another.
' boreholeGeotechContentStruktur holds the full record and is nested in both
' boreholeGeotechCreateStruktur and boreholeGeotechReadResponse. boreholeGeotechCreateResponse
' instead nests the id-only boreholeGeotechReadStruktur next to a receiptStruktur. XmlSerializer
' reads and writes only the public properties, in the sequence set by each Order value, and Option
' Strict Off here permits implicit narrowing conversions although every setter shown stores a
' value of its own declared type.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace BBoringProd20
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class boreholeGeotechContentStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing store for boreholeNo; a string left as Nothing is not written as an element by
        ''' XmlSerializer, so this member needs no separate Specified flag.
        ''' </summary>
        Private boreholeNoField As String
        
        ''' <summary>
        ''' Integer backing value; as a value type it can never be Nothing and holds 0 until
        ''' assigned, so whether it reaches the XML is decided by geotechIdFieldSpecified rather
        ''' than by its value.
        ''' </summary>
        Private geotechIdField As Integer
        
        ''' <summary>
        ''' Pairs with geotechIdField: XmlSerializer writes the geotechId element only while
        ''' geotechIdSpecified is True, and sets it True when that element is present on read. For
        ''' example, geotechId = 42 with this flag False yields XML with no geotechId element at
        ''' all.
        ''' </summary>
        Private geotechIdFieldSpecified As Boolean
        
        ''' <summary>
        ''' Reference-typed like the other strings here, so absence on the wire is expressed by
        ''' Nothing rather than by a flag.
        ''' </summary>
        Private geotechTypeField As String
        
        ''' <summary>
        ''' Holds Date.MinValue until assigned; that default only reads as absent because
        ''' insertDateFieldSpecified stays False alongside it.
        ''' </summary>
        Private insertDateField As Date
        
        ''' <summary>
        ''' Controls whether insertDate is serialized, following the same Specified convention as
        ''' geotechIdFieldSpecified.
        ''' </summary>
        Private insertDateFieldSpecified As Boolean
        
        Private insertUserField As String
        
        ''' <summary>
        ''' Integer with a Specified companion, so a series of 0 can be sent deliberately by setting
        ''' seriesFieldSpecified True, or omitted by leaving it False.
        ''' </summary>
        Private seriesField As Integer
        
        Private seriesFieldSpecified As Boolean
        
        ''' <summary>
        ''' Like insertDateField, holds Date.MinValue until assigned and is sent only when its
        ''' Specified flag is True.
        ''' </summary>
        Private updateDateField As Date
        
        ''' <summary>
        ''' Read by XmlSerializer through updateDateSpecified; it is set True automatically only
        ''' when a read document contains updateDate.
        ''' </summary>
        Private updateDateFieldSpecified As Boolean
        
        Private updateUserField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                ' The field is stored before notifying, so a handler that reads boreholeNo inside
                ' PropertyChanged already sees the new value.
                Me.boreholeNoField = value
                ' The literal must match the property name exactly because listeners compare it as
                ' a string; renaming the property without updating this text leaves listeners
                ' watching a name that never fires.
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property geotechId() As Integer
            Get
                Return Me.geotechIdField
            End Get
            Set
                Me.geotechIdField = value
                ' Setting geotechId leaves geotechIdSpecified untouched, so callers who want the
                ' element sent must also set that flag True as a separate step.
                Me.RaisePropertyChanged("geotechId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property geotechIdSpecified() As Boolean
            Get
                Return Me.geotechIdFieldSpecified
            End Get
            Set
                Me.geotechIdFieldSpecified = value
                ' Toggling the flag raises its own notification, independent of the geotechId
                ' value it governs.
                Me.RaisePropertyChanged("geotechIdSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property geotechType() As String
            Get
                Return Me.geotechTypeField
            End Get
            Set
                Me.geotechTypeField = value
                Me.RaisePropertyChanged("geotechType")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property insertDate() As Date
            Get
                Return Me.insertDateField
            End Get
            Set
                Me.insertDateField = value
                ' Assigning a date does not set insertDateSpecified, so the date is dropped from
                ' the XML unless that flag is also set True.
                Me.RaisePropertyChanged("insertDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property insertDateSpecified() As Boolean
            Get
                Return Me.insertDateFieldSpecified
            End Get
            Set
                Me.insertDateFieldSpecified = value
                Me.RaisePropertyChanged("insertDateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property insertUser() As String
            Get
                Return Me.insertUserField
            End Get
            Set
                Me.insertUserField = value
                Me.RaisePropertyChanged("insertUser")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property series() As Integer
            Get
                Return Me.seriesField
            End Get
            Set
                Me.seriesField = value
                ' As with geotechId, the value and its Specified flag are set independently, and
                ' each raises its own change event.
                Me.RaisePropertyChanged("series")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property seriesSpecified() As Boolean
            Get
                Return Me.seriesFieldSpecified
            End Get
            Set
                Me.seriesFieldSpecified = value
                Me.RaisePropertyChanged("seriesSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property updateDate() As Date
            Get
                Return Me.updateDateField
            End Get
            Set
                Me.updateDateField = value
                ' The notification fires even while updateDateSpecified is False, so a bound view
                ' can show a date that will not be serialized.
                Me.RaisePropertyChanged("updateDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property updateDateSpecified() As Boolean
            Get
                Return Me.updateDateFieldSpecified
            End Get
            Set
                Me.updateDateFieldSpecified = value
                Me.RaisePropertyChanged("updateDateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property updateUser() As String
            Get
                Return Me.updateUserField
            End Get
            Set
                Me.updateUserField = value
                Me.RaisePropertyChanged("updateUser")
            End Set
        End Property
        
        ''' <summary>
        ''' VB backs this event with a hidden PropertyChangedEvent delegate field, which
        ''' RaisePropertyChanged reads directly; it stays Nothing until the first handler is
        ''' attached.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so that derived classes can notify for their own properties; it fires
        ''' unconditionally, including when a setter assigns the value already held.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate to a local first means that a handler removed on another thread
            ' between the Nothing test and the call cannot turn the invocation into a
            ' null-reference failure.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers, the delegate is Nothing and the setter completes without
            ' notifying anyone.
            If (Not (propertyChanged) Is Nothing) Then
                ' Handlers in the invocation list run in turn with this instance as sender; an
                ' exception from one stops the rest and propagates out of the property setter that
                ' triggered it.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class boreholeGeotechReadResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Nothing here means the document had no content element, so code reading a reply should
        ''' check it before reaching into its fields.
        ''' </summary>
        Private boreholeGeotechContentStrukturField As boreholeGeotechContentStruktur
        
        ''' <summary>
        ''' Serialized after the content element because its Order is 1 against the content
        ''' element's 0.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeGeotechContentStruktur() As boreholeGeotechContentStruktur
            Get
                Return Me.boreholeGeotechContentStrukturField
            End Get
            Set
                ' Replacing the nested object raises PropertyChanged only for this property; later
                ' changes inside that boreholeGeotechContentStruktur raise events on the nested
                ' object, not on this one.
                Me.boreholeGeotechContentStrukturField = value
                Me.RaisePropertyChanged("boreholeGeotechContentStruktur")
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
        
        ''' <summary>
        ''' Same snapshot-then-invoke pattern as in boreholeGeotechContentStruktur; each class keeps
        ''' its own copy because the classes share no base class beyond Object.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class boreholeGeotechReadStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The only member of this type, so a serialized instance is a single geotechId element;
        ''' having no Specified companion, it is always written, as 0 when never assigned.
        ''' </summary>
        Private geotechIdField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property geotechId() As Integer
            Get
                Return Me.geotechIdField
            End Get
            Set
                Me.geotechIdField = value
                ' The event fires on this small object itself, so a listener on a containing
                ' boreholeGeotechCreateResponse hears nothing when only geotechId changes.
                Me.RaisePropertyChanged("geotechId")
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
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class boreholeGeotechCreateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This reply carries the id-only structure rather than a boreholeGeotechContentStruktur,
        ''' so the record's other fields are not part of it.
        ''' </summary>
        Private boreholeGeotechReadStrukturField As boreholeGeotechReadStruktur
        
        ''' <summary>
        ''' Comes second in the XML, after the id structure, per its Order of 1.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeGeotechReadStruktur() As boreholeGeotechReadStruktur
            Get
                Return Me.boreholeGeotechReadStrukturField
            End Get
            Set
                ' Assigning Nothing is allowed and still raises the event; the element is then
                ' left out when serializing.
                Me.boreholeGeotechReadStrukturField = value
                Me.RaisePropertyChanged("boreholeGeotechReadStruktur")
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
            ' Identical notification logic to the other types, kept per class since none inherits
            ' from another.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class boreholeGeotechCreateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Carries the complete content record including its Specified flags, so any unflagged
        ''' optional value fields in it are left out of this structure's XML too.
        ''' </summary>
        Private boreholeGeotechContentStrukturField As boreholeGeotechContentStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeGeotechContentStruktur() As boreholeGeotechContentStruktur
            Get
                Return Me.boreholeGeotechContentStrukturField
            End Get
            Set
                Me.boreholeGeotechContentStrukturField = value
                ' Notification covers only the swap of the reference; edits made afterwards to the
                ' same nested instance are reported by that instance.
                Me.RaisePropertyChanged("boreholeGeotechContentStruktur")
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
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class localityGeotechDocDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The sole payload of this reply: it carries no id and no content, only the receipt.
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
                ' Raised on every assignment, including re-assigning the same receipt object.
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
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class localityGeotechDocDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Always serialized because it has no Specified companion, so an instance left unassigned
        ''' sends documentId 0.
        ''' </summary>
        Private documentIdField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property documentId() As Integer
            Get
                Return Me.documentIdField
            End Get
            Set
                Me.documentIdField = value
                ' Unlike the Specified-paired integers, setting documentId is the only step needed
                ' for its value to be sent.
                Me.RaisePropertyChanged("documentId")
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
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class localityGeotechDocUpdateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Has the same shape as localityGeotechDocDeleteResponse, a lone receiptStruktur, yet is a
        ''' separate class, so each maps to its own XML type name.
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
            ' The local snapshot guarantees that the delegate tested for Nothing is the same one
            ' invoked on the next line.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' A new PropertyChangedEventArgs is built for each call, carrying the name given
                ' by the setter that called in.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
