' Defines the XML message shapes for creating, reading, updating and deleting one geotechnical
' record attached to a borehole, as read and written by System.Xml.Serialization.XmlSerializer in
' the namespace set on each class. The content class holds the record's fields; the read, update
' and delete classes wrap either that content or just the numeric id; the create, read and update
' responses pair a result with a receiptStruktur. The classes share no state: each holds its own
' private backing fields, and every property setter stores the value and then raises
' PropertyChanged with the property's name. For Integer and Date members, the serializer reads a
' companion Boolean ending in Specified to decide whether the element is written at all.
Option Strict On
Option Explicit On


Namespace BBoringTest20
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.renrano.dk/")>  _
    Public Class boreholeGeotechContentStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing store for boreholeNo; as a String it may be Nothing, and XmlSerializer then
        ''' leaves the element out instead of writing an empty one.
        ''' </summary>
        Private boreholeNoField As String
        
        ''' <summary>
        ''' Holds the id even while geotechIdFieldSpecified is False; an unset id reads back as 0.
        ''' </summary>
        Private geotechIdField As Integer
        
        ''' <summary>
        ''' Paired with geotechIdField: XmlSerializer writes the geotechId element only when this is
        ''' True, and sets it True when it reads that element.
        ''' </summary>
        Private geotechIdFieldSpecified As Boolean
        
        Private geotechTypeField As String
        
        ''' <summary>
        ''' Like every Date field here, this starts at the default Date value; that value is sent
        ''' only if insertDateFieldSpecified is set.
        ''' </summary>
        Private insertDateField As Date
        
        ''' <summary>
        ''' Gates the insertDate element on output, following the same pattern as
        ''' geotechIdFieldSpecified.
        ''' </summary>
        Private insertDateFieldSpecified As Boolean
        
        Private insertUserField As String
        
        ''' <summary>
        ''' Set on its own, a series value stays off the wire until seriesFieldSpecified is also
        ''' True.
        ''' </summary>
        Private seriesField As Integer
        
        Private seriesFieldSpecified As Boolean
        
        ''' <summary>
        ''' Backing store for updateDate, kept apart from its Specified flag so a value can be held
        ''' without being sent.
        ''' </summary>
        Private updateDateField As Date
        
        Private updateDateFieldSpecified As Boolean
        
        Private updateUserField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                ' Assigning a new reference replaces the stored value; no check is made for an
                ' empty or unchanged string.
                Me.boreholeNoField = value
                ' Raised after the store, so a handler that reads boreholeNo sees the new value.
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
                ' The setter does not touch geotechIdFieldSpecified; after geotechId = 42 alone
                ' the element is still omitted until geotechIdSpecified = True is set as well.
                Me.geotechIdField = value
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
                ' Setting both geotechId and this flag raises two separate PropertyChanged
                ' notifications.
                Me.geotechIdFieldSpecified = value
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
                ' The Date is stored as given, with no conversion of its Kind or time zone here.
                Me.insertDateField = value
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
                ' When False, any insertDate value held in this object is dropped from the XML
                ' output.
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
                ' Like the other setters, this fires PropertyChanged even when the new value
                ' equals the old one.
                Me.seriesField = value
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
                ' Like insertDate, this value is written only when updateDateSpecified is True.
                Me.updateDateField = value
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
        ''' The same event declaration appears in each class; the delegate is Nothing until a
        ''' handler subscribes.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so only this class or a subclass can raise notifications; each setter passes
        ''' its own property name as a literal string, and renaming a property without updating that
        ''' literal breaks bindings that rely on the name.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' In Visual Basic, RaiseEvent does nothing when no handler is attached, so no Nothing
            ' check is needed; each call allocates new event args with this object as sender.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.renrano.dk/")>  _
    Public Class boreholeGeotechCreateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' In a create response, this carries the id of the record made; this class gives it no
        ''' default, so it stays Nothing until set or read from XML.
        ''' </summary>
        Private boreholeGeotechReadStrukturField As boreholeGeotechReadStruktur
        
        ''' <summary>
        ''' Receipt returned alongside the created id; its contents are defined by receiptStruktur,
        ''' not here.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeGeotechReadStruktur() As boreholeGeotechReadStruktur
            Get
                Return Me.boreholeGeotechReadStrukturField
            End Get
            Set
                ' Stores the reference itself, so later changes to the shared object are seen
                ' through this property without raising PropertyChanged here.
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
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.renrano.dk/")>  _
    Public Class boreholeGeotechReadStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Unlike the content class, this id has no Specified companion, so XmlSerializer always
        ''' writes it, as 0 when never set.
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
                ' The only property of this type, so this is the only notification it can raise.
                Me.RaisePropertyChanged("geotechId")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.renrano.dk/")>  _
    Public Class boreholeGeotechReadResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Carries the full record in a read response; Nothing means the element is absent, such as
        ''' when no record came back.
        ''' </summary>
        Private boreholeGeotechContentStrukturField As boreholeGeotechContentStruktur
        
        ''' <summary>
        ''' Receipt sent with the read result, at element Order 1 after the content.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeGeotechContentStruktur() As boreholeGeotechContentStruktur
            Get
                Return Me.boreholeGeotechContentStrukturField
            End Get
            Set
                ' Holding a reference here means edits to the inner content raise that object's
                ' own PropertyChanged, not this one.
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
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.renrano.dk/")>  _
    Public Class boreholeGeotechUpdateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Update request body: it reuses the content type, so the Specified flags on that content
        ''' decide which numeric and date fields go into the request.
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
                ' Raised for swapping the whole content object, not for changes to its fields.
                Me.RaisePropertyChanged("boreholeGeotechContentStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.renrano.dk/")>  _
    Public Class boreholeGeotechUpdateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' An update response holds only a receipt, with no record or id echoed back.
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
                ' The receipt reference is stored as is; Nothing leaves the element out on output.
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.renrano.dk/")>  _
    Public Class boreholeGeotechDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The delete request identifies a record by id alone; with no Specified flag, an unset id
        ''' is sent as 0.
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
                ' As in the other classes, listeners are notified after the new id is stored.
                Me.RaisePropertyChanged("geotechId")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same notification helper as in the other classes, kept separate because each class
        ''' declares its own PropertyChanged event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
