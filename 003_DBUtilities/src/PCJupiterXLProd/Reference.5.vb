' Defines XML message types that XmlSerializer reads and writes, all placed in one XML namespace
' through XmlType on each class. Some classes carry only a borehole number string, one carries an
' action string plus a minorcomps record, and the rest each wrap a single responseAll element.
' Each public property maps to an unqualified child element, written in the order given by its
' Order value. Every setter stores the value first and then raises PropertyChanged with the
' property's name, so listeners read the new value. No property checks its input, and a null
' string or object property is left out of the serialized XML.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace PCJupiterXLProd
    
    ''' <summary>
    ''' The XmlType namespace applies to the type, while each element's Form Unqualified writes the
    ''' child elements without a namespace. A reader that expects them namespace-qualified will not
    ''' match them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class getWatlevMpResponse
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Stays Nothing until assigned, and XmlSerializer then omits the element. After
        ''' deserialization it is Nothing if the incoming XML had no matching element.
        ''' </summary>
        Private getWatlevMpResponse1Field As responseAll
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("getWatlevMpResponse", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property getWatlevMpResponse1() As responseAll
            Get
                Return Me.getWatlevMpResponse1Field
            End Get
            Set
                ' The field is assigned before the event is raised, so a handler that reads the
                ' property inside PropertyChanged already sees the new value.
                Me.getWatlevMpResponse1Field = value
                ' The string literal must match the property name exactly, or bindings listening
                ' for getWatlevMpResponse1 never refresh. Renaming the property does not update
                ' this text.
                Me.RaisePropertyChanged("getWatlevMpResponse1")
            End Set
        End Property
        
        ''' <summary>
        ''' Raising this event with no subscribers does nothing in Visual Basic, so the setters need
        ''' no null check before RaiseEvent.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' This is Protected so a derived class can raise the event for its own properties. It is
        ''' called on every assignment, even when the new value equals the old one.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The sender is always this instance, and a new PropertyChangedEventArgs is allocated
            ' on each call.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class getWatlevMp
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The borehole number is a free-form string that is sent as given, with no trimming or
        ''' format check. Empty text is written as an empty element, while Nothing drops the
        ''' element.
        ''' </summary>
        Private boreholenoField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeno() As String
            Get
                Return Me.boreholenoField
            End Get
            Set
                Me.boreholenoField = value
                ' A notification is raised even when the same borehole number is assigned twice.
                Me.RaisePropertyChanged("boreholeno")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class getWatlevelResponse
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the one responseAll payload for this message. Its element name comes from the
        ''' attribute below, so the tag is getWatlevelResponse, without the trailing 1 that the
        ''' property name carries.
        ''' </summary>
        Private getWatlevelResponse1Field As responseAll
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("getWatlevelResponse", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property getWatlevelResponse1() As responseAll
            Get
                Return Me.getWatlevelResponse1Field
            End Get
            Set
                ' The value is stored as given, so the caller and this object share the same
                ' responseAll instance.
                Me.getWatlevelResponse1Field = value
                Me.RaisePropertyChanged("getWatlevelResponse1")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class getWatlevel
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Same shape as getWatlevMp, but this type is a separate class with its own event. A
        ''' handler attached to one does not hear changes on the other.
        ''' </summary>
        Private boreholenoField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeno() As String
            Get
                Return Me.boreholenoField
            End Get
            Set
                Me.boreholenoField = value
                ' The event name matches the property boreholeno, so a binding on that name
                ' refreshes on every set.
                Me.RaisePropertyChanged("boreholeno")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class minorcompsCUDResponse
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Unlike the two get responses, this element takes its tag from the property name
        ''' totalResponse, because the XmlElement attribute gives no explicit name.
        ''' </summary>
        Private totalResponseField As responseAll
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property totalResponse() As responseAll
            Get
                Return Me.totalResponseField
            End Get
            Set
                ' Like the other setters, this neither copies nor validates the object assigned.
                Me.totalResponseField = value
                Me.RaisePropertyChanged("totalResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class minorcompsRequest
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The action is plain text, and nothing here limits it to a set of allowed values. Any
        ''' string, including empty or Nothing, is serialized as given.
        ''' </summary>
        Private actionField As String
        
        ''' <summary>
        ''' The record that the action applies to is written after action because its Order is 1.
        ''' Swapping the Order values would reverse the elements on the wire.
        ''' </summary>
        Private minorcompsField As minorcomps
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property minorcomps() As minorcomps
            Get
                Return Me.minorcompsField
            End Get
            Set
                ' Assigning a new minorcomps replaces the reference only. Changes made inside the
                ' old record raise events on that record, not on this request.
                Me.minorcompsField = value
                Me.RaisePropertyChanged("minorcomps")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class minorcomps
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Integer cannot be Nothing, so an unset value reads as 0. XmlSerializer writes this
        ''' element only when boreholeidSpecified is True. For example, setting boreholeid to 42
        ''' without also setting boreholeidSpecified leaves the element out entirely.
        ''' </summary>
        Private boreholeidField As Integer
        
        ''' <summary>
        ''' When reading XML, XmlSerializer sets this flag to True if a boreholeid element was
        ''' present. A value of False then tells a real 0 apart from a missing element.
        ''' </summary>
        Private boreholeidFieldSpecified As Boolean
        
        Private boreholenoField As String
        
        Private degreeofmixingField As String
        
        Private guidField As String
        
        Private guidLithsampField As String
        
        ''' <summary>
        ''' An unset Date holds Date.MinValue, which is why it is paired with insertdateSpecified.
        ''' The date is written only when that flag is True.
        ''' </summary>
        Private insertdateField As Date
        
        Private insertdateFieldSpecified As Boolean
        
        Private insertuserField As String
        
        ''' <summary>
        ''' minorcompno has no Specified partner, so it is always serialized. An unassigned record
        ''' therefore sends 0 rather than omitting the element.
        ''' </summary>
        Private minorcompnoField As Integer
        
        Private minorcomptypeField As String
        
        ''' <summary>
        ''' sampleid and sampleno each follow the same value-plus-flag rule as boreholeid. Both must
        ''' have their Specified flag set to be sent.
        ''' </summary>
        Private sampleidField As Integer
        
        Private sampleidFieldSpecified As Boolean
        
        Private samplenoField As Integer
        
        Private samplenoFieldSpecified As Boolean
        
        ''' <summary>
        ''' Like insertdate, this is written only when updatedateSpecified is True.
        ''' </summary>
        Private updatedateField As Date
        
        Private updatedateFieldSpecified As Boolean
        
        ''' <summary>
        ''' The last element, at Order 12. Like the other strings it is omitted when Nothing and
        ''' needs no flag.
        ''' </summary>
        Private updateuserField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeid() As Integer
            Get
                Return Me.boreholeidField
            End Get
            Set
                ' Setting boreholeid does not change boreholeidSpecified. Callers must set both,
                ' and the two changes raise two separate PropertyChanged events.
                Me.boreholeidField = value
                Me.RaisePropertyChanged("boreholeid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property boreholeidSpecified() As Boolean
            Get
                Return Me.boreholeidFieldSpecified
            End Get
            Set
                Me.boreholeidFieldSpecified = value
                Me.RaisePropertyChanged("boreholeidSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property boreholeno() As String
            Get
                Return Me.boreholenoField
            End Get
            Set
                Me.boreholenoField = value
                ' Sits at Order 1, between boreholeid and degreeofmixing. Element order must
                ' follow the Order values, so adding a property means renumbering the ones after
                ' it.
                Me.RaisePropertyChanged("boreholeno")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property degreeofmixing() As String
            Get
                Return Me.degreeofmixingField
            End Get
            Set
                Me.degreeofmixingField = value
                Me.RaisePropertyChanged("degreeofmixing")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property guid() As String
            Get
                Return Me.guidField
            End Get
            Set
                Me.guidField = value
                ' The guid is kept as a string with no format check, so any text, including a
                ' malformed identifier, is serialized unchanged.
                Me.RaisePropertyChanged("guid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property guidLithsamp() As String
            Get
                Return Me.guidLithsampField
            End Get
            Set
                Me.guidLithsampField = value
                ' guidLithsamp is likewise a free-form string and is not compared with guid or
                ' checked against it.
                Me.RaisePropertyChanged("guidLithsamp")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property insertdate() As Date
            Get
                Return Me.insertdateField
            End Get
            Set
                Me.insertdateField = value
                ' Assigning insertdate alone still leaves it out of the XML until
                ' insertdateSpecified is set to True.
                Me.RaisePropertyChanged("insertdate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property insertdateSpecified() As Boolean
            Get
                Return Me.insertdateFieldSpecified
            End Get
            Set
                Me.insertdateFieldSpecified = value
                ' The flag raises its own notification under the name insertdateSpecified,
                ' separate from the one for insertdate.
                Me.RaisePropertyChanged("insertdateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property insertuser() As String
            Get
                Return Me.insertuserField
            End Get
            Set
                Me.insertuserField = value
                Me.RaisePropertyChanged("insertuser")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property minorcompno() As Integer
            Get
                Return Me.minorcompnoField
            End Get
            Set
                Me.minorcompnoField = value
                ' Because the element is always written, assigning 0 here and never assigning at
                ' all produce the same XML.
                Me.RaisePropertyChanged("minorcompno")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property minorcomptype() As String
            Get
                Return Me.minorcomptypeField
            End Get
            Set
                Me.minorcomptypeField = value
                Me.RaisePropertyChanged("minorcomptype")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property sampleid() As Integer
            Get
                Return Me.sampleidField
            End Get
            Set
                Me.sampleidField = value
                Me.RaisePropertyChanged("sampleid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleidSpecified() As Boolean
            Get
                Return Me.sampleidFieldSpecified
            End Get
            Set
                Me.sampleidFieldSpecified = value
                ' Setting this to False hides sampleid from the serialized output even when a
                ' nonzero value is stored.
                Me.RaisePropertyChanged("sampleidSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property sampleno() As Integer
            Get
                Return Me.samplenoField
            End Get
            Set
                Me.samplenoField = value
                Me.RaisePropertyChanged("sampleno")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property samplenoSpecified() As Boolean
            Get
                Return Me.samplenoFieldSpecified
            End Get
            Set
                Me.samplenoFieldSpecified = value
                ' The same rule applies here: sampleno is serialized only while this flag is True.
                Me.RaisePropertyChanged("samplenoSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>  _
        Public Property updatedate() As Date
            Get
                Return Me.updatedateField
            End Get
            Set
                Me.updatedateField = value
                Me.RaisePropertyChanged("updatedate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property updatedateSpecified() As Boolean
            Get
                Return Me.updatedateFieldSpecified
            End Get
            Set
                Me.updatedateFieldSpecified = value
                ' If this is left False after updatedate is set, the new date is silently left out
                ' of the request.
                Me.RaisePropertyChanged("updatedateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>  _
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
        ''' This event is raised by each of the thirteen element setters and each of the five
        ''' Specified flag setters in this class.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Handlers run on whatever thread did the assignment, which includes XmlSerializer
            ' while it fills properties during deserialization.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class renaborhCUDResponse
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds a single responseAll under the element name totalResponse. This matches the shape
        ''' of minorcompsCUDResponse, but the two are distinct types.
        ''' </summary>
        Private totalResponseField As responseAll
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property totalResponse() As responseAll
            Get
                Return Me.totalResponseField
            End Get
            Set
                Me.totalResponseField = value
                ' As in every setter here, the field changes before listeners are notified.
                Me.RaisePropertyChanged("totalResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same Protected helper as in the other classes, with one copy per class. Changing how
        ''' events are raised means editing every class.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
