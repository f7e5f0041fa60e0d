' Defines three data classes that XmlSerializer maps to and from SOAP message bodies in the
' service's XML namespace: a record type with twelve element properties, a response wrapper
' holding one responseAll, and a request pairing an action string with a pltchemsample payload.
' Every property setter stores its value in a private backing field and then raises
' PropertyChanged with the property's name. Listeners therefore see each assignment, including
' those the serializer makes while reading XML. Element order on the wire comes from each
' property's Order value, not from declaration position. For some optional value-type elements, a
' companion Boolean flag decides whether the element is written at all.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace PCJupiterXLProd
    
    ''' <summary>
    ''' The twelve XML elements are written in Order 0 through 11. Four value-type members
    ''' (insertdate, measuredfor, updatedate, watlevelroundno) have paired Specified flags. Enddate
    ''' and startdate have no flag, so they are always emitted and carry Date.MinValue if never
    ''' assigned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class watlevround
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private descriptionField As String
        
        Private enddateField As Date
        
        Private guidField As String
        
        Private insertdateField As Date
        
        ''' <summary>
        ''' False by default, so a new object omits insertdate from the XML until the caller sets
        ''' insertdateSpecified to True. When reading, XmlSerializer sets it True only if the
        ''' element was present.
        ''' </summary>
        Private insertdateFieldSpecified As Boolean
        
        Private insertuserField As String
        
        Private measuredbyField As String
        
        ''' <summary>
        ''' Zero is a storable value here, and also the default. Whether the number is sent depends
        ''' only on measuredforFieldSpecified, so a zero with the flag False is not transmitted.
        ''' </summary>
        Private measuredforField As Integer
        
        Private measuredforFieldSpecified As Boolean
        
        Private nameField As String
        
        Private startdateField As Date
        
        Private updatedateField As Date
        
        Private updatedateFieldSpecified As Boolean
        
        Private updateuserField As String
        
        Private watlevelroundnoField As Integer
        
        Private watlevelroundnoFieldSpecified As Boolean
        
        ''' <summary>
        ''' Form Unqualified writes the element without the type's namespace, and Order 0 places it
        ''' first. String properties need no Specified flag because a Nothing value simply leaves
        ''' the element out.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
                ' The event fires on every assignment, even when the new value equals the old one,
                ' so listeners may get repeated notifications for the same value.
                Me.RaisePropertyChanged("description")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property enddate() As Date
            Get
                Return Me.enddateField
            End Get
            Set
                Me.enddateField = value
                Me.RaisePropertyChanged("enddate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property guid() As String
            Get
                Return Me.guidField
            End Get
            Set
                Me.guidField = value
                Me.RaisePropertyChanged("guid")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property insertdate() As Date
            Get
                Return Me.insertdateField
            End Get
            Set
                Me.insertdateField = value
                Me.RaisePropertyChanged("insertdate")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself off the wire. XmlSerializer recognizes the
        ''' name-plus-Specified pattern and consults this property when deciding whether to write
        ''' insertdate.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property insertdateSpecified() As Boolean
            Get
                Return Me.insertdateFieldSpecified
            End Get
            Set
                Me.insertdateFieldSpecified = value
                ' Flag changes raise PropertyChanged too, under the flag's own name rather than
                ' insertdate's.
                Me.RaisePropertyChanged("insertdateSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property insertuser() As String
            Get
                Return Me.insertuserField
            End Get
            Set
                Me.insertuserField = value
                Me.RaisePropertyChanged("insertuser")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property measuredby() As String
            Get
                Return Me.measuredbyField
            End Get
            Set
                Me.measuredbyField = value
                Me.RaisePropertyChanged("measuredby")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property measuredfor() As Integer
            Get
                Return Me.measuredforField
            End Get
            Set
                Me.measuredforField = value
                Me.RaisePropertyChanged("measuredfor")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property measuredforSpecified() As Boolean
            Get
                Return Me.measuredforFieldSpecified
            End Get
            Set
                Me.measuredforFieldSpecified = value
                Me.RaisePropertyChanged("measuredforSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
                Me.RaisePropertyChanged("name")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property startdate() As Date
            Get
                Return Me.startdateField
            End Get
            Set
                Me.startdateField = value
                Me.RaisePropertyChanged("startdate")
            End Set
        End Property
        
        ''' <summary>
        ''' Like insertdate, this value is only serialized when updatedateSpecified is True.
        ''' Assigning the date alone leaves the flag unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property updatedate() As Date
            Get
                Return Me.updatedateField
            End Get
            Set
                Me.updatedateField = value
                Me.RaisePropertyChanged("updatedate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property updatedateSpecified() As Boolean
            Get
                Return Me.updatedateFieldSpecified
            End Get
            Set
                Me.updatedateFieldSpecified = value
                Me.RaisePropertyChanged("updatedateSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property updateuser() As String
            Get
                Return Me.updateuserField
            End Get
            Set
                Me.updateuserField = value
                Me.RaisePropertyChanged("updateuser")
            End Set
        End Property
        
        ''' <summary>
        ''' Setting this number does not touch watlevelroundnoSpecified; both must be assigned for
        ''' the value to reach the serialized XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>  _
        Public Property watlevelroundno() As Integer
            Get
                Return Me.watlevelroundnoField
            End Get
            Set
                Me.watlevelroundnoField = value
                Me.RaisePropertyChanged("watlevelroundno")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property watlevelroundnoSpecified() As Boolean
            Get
                Return Me.watlevelroundnoFieldSpecified
            End Get
            Set
                Me.watlevelroundnoFieldSpecified = value
                Me.RaisePropertyChanged("watlevelroundnoSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' No handler is attached by default. RaiseEvent in Visual Basic does nothing when the
        ''' event has no subscribers, so setters work with or without listeners.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so derived classes can raise notifications for their own properties. The
        ''' string passed should match the property name exactly, since listeners compare against
        ''' it.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Response wrapper with a single element. A Nothing totalResponse leaves that element out of
    ''' the serialized body, and reading a body without it leaves the property Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class pltchemsampleCUDResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private totalResponseField As responseAll
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property totalResponse() As responseAll
            Get
                Return Me.totalResponseField
            End Get
            Set
                Me.totalResponseField = value
                Me.RaisePropertyChanged("totalResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' The Order values serialize action before the pltchemsample payload. The class does no
    ''' validation of the action text, so any string, including Nothing, is passed through as given.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class pltchemsampleRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private actionField As String
        
        Private pltchemsampleField As pltchemsample
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property action() As String
            Get
                Return Me.actionField
            End Get
            Set
                Me.actionField = value
                Me.RaisePropertyChanged("action")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property pltchemsample() As pltchemsample
            Get
                Return Me.pltchemsampleField
            End Get
            Set
                ' Stores the object reference as given. Later changes to that object's own
                ' properties raise events on the payload object, not on this request.
                Me.pltchemsampleField = value
                Me.RaisePropertyChanged("pltchemsample")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
