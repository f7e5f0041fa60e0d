' Defines XML-serializable message types for a SOAP web service, all in the namespace given on
' each XmlType attribute. The four classes ending in Pw each wrap a single payload object as the
' body of an insert or update request. insertMeasuringStationPwResponse wraps the reply, a
' newMeasuringStationRet. The two Ret classes carry a list of element errors followed by the new
' record's integer id, and that id is emitted only when its paired Specified flag is True. Every
' class follows one pattern: each setter stores into a private backing field and then calls the
' class's own RaisePropertyChanged, so bound callers see every assignment.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace JupiterWrite12
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class newDrwFirmRet
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the error entries returned with the reply. XmlSerializer writes each array item as
        ''' its own unwrapped elmErr element at Order 0, and IsNullable lets a Nothing item
        ''' round-trip as an element marked xsi:nil instead of being dropped.
        ''' </summary>
        Private elmErrField() As elementError
        
        ''' <summary>
        ''' Id of the new record. As a value type it defaults to 0, so 0 alone cannot tell an absent
        ''' element from a real id, and the serializer relies on firmIdFieldSpecified for that.
        ''' </summary>
        Private firmIdField As Integer
        
        ''' <summary>
        ''' Backing flag for firmIdSpecified. XmlSerializer pairs a public Boolean named after a
        ''' member plus Specified with that member: it writes firmId only when the flag is True, and
        ''' sets the flag True when reading XML that contains the element.
        ''' </summary>
        Private firmIdFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("elmErr", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property elmErr() As elementError()
            Get
                Return Me.elmErrField
            End Get
            Set
                Me.elmErrField = value
                ' Raised on every assignment, even when the new value equals the old one, so
                ' listeners must tolerate repeated notifications.
                Me.RaisePropertyChanged("elmErr")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property firmId() As Integer
            Get
                Return Me.firmIdField
            End Get
            Set
                ' Setting firmId leaves firmIdSpecified untouched. With firmId = 42 and
                ' firmIdSpecified still False, serialization emits no firmId element at all, so
                ' callers building a message must set both.
                Me.firmIdField = value
                Me.RaisePropertyChanged("firmId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property firmIdSpecified() As Boolean
            Get
                ' XmlIgnore keeps this flag out of the XML itself; it only controls whether firmId
                ' is written, or reports whether it was read.
                Return Me.firmIdFieldSpecified
            End Get
            Set
                Me.firmIdFieldSpecified = value
                Me.RaisePropertyChanged("firmIdSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' VB backs this event with a hidden field named PropertyChangedEvent, which
        ''' RaisePropertyChanged reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Shared by all setters of this class. It is Protected, so other parts of the partial
        ''' class or derived classes can notify through the same event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copies the delegate into a local first. A handler removed by another thread between
            ' the check and the call therefore cannot leave a null delegate to invoke.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the event field is Nothing, and the notification is skipped
            ' silently.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class insertDRWFirmPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Sole payload of the request, so Order 0 makes it the first and only child element.
        ''' Because IsNullable is not set, a Nothing value is simply omitted from the XML.
        ''' </summary>
        Private drwFirmField As drwFirm
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property drwFirm() As drwFirm
            Get
                Return Me.drwFirmField
            End Get
            Set
                Me.drwFirmField = value
                Me.RaisePropertyChanged("drwFirm")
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class insertMeasuringStationPwResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Reply payload. The property is written [return] because Return is a VB keyword, while
        ''' the XML element and the change notification both use the plain name "return".
        ''' </summary>
        Private returnField As newMeasuringStationRet
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property [return]() As newMeasuringStationRet
            Get
                Return Me.returnField
            End Get
            Set
                Me.returnField = value
                ' The notification string is the unescaped name, which matches the property name
                ' binding code sees through reflection.
                Me.RaisePropertyChanged("return")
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class newMeasuringStationRet
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Same role as elmErr in newDrwFirmRet: zero or more elmErr elements, written before
        ''' measuringstationid because of their Order values.
        ''' </summary>
        Private elmErrField() As elementError
        
        Private measuringstationidField As Integer
        
        ''' <summary>
        ''' Controls whether measuringstationid appears in the XML. A reply read from XML that lacks
        ''' the element leaves this False and measuringstationid at 0.
        ''' </summary>
        Private measuringstationidFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("elmErr", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property elmErr() As elementError()
            Get
                Return Me.elmErrField
            End Get
            Set
                Me.elmErrField = value
                Me.RaisePropertyChanged("elmErr")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property measuringstationid() As Integer
            Get
                Return Me.measuringstationidField
            End Get
            Set
                Me.measuringstationidField = value
                Me.RaisePropertyChanged("measuringstationid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property measuringstationidSpecified() As Boolean
            Get
                Return Me.measuringstationidFieldSpecified
            End Get
            Set
                ' Clearing this flag suppresses the id on output without resetting the stored
                ' value.
                Me.measuringstationidFieldSpecified = value
                Me.RaisePropertyChanged("measuringstationidSpecified")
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class insertMeasuringStationPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Station record for the insert request. Unqualified form means this child element carries
        ''' no namespace prefix, while its own fields are serialized as nested children.
        ''' </summary>
        Private measuringStationField As measuringStation
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property measuringStation() As measuringStation
            Get
                Return Me.measuringStationField
            End Get
            Set
                Me.measuringStationField = value
                Me.RaisePropertyChanged("measuringStation")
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class updateFieldWatSoilTypePw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Payload for the update request, serialized as the single fieldWatSoilType child element.
        ''' </summary>
        Private fieldWatSoilTypeField As fieldWatSoilType
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property fieldWatSoilType() As fieldWatSoilType
            Get
                Return Me.fieldWatSoilTypeField
            End Get
            Set
                Me.fieldWatSoilTypeField = value
                Me.RaisePropertyChanged("fieldWatSoilType")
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class insertWRRWatCourInfluPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Payload for the insert request. As with the other wrappers, replacing it swaps the whole
        ''' object and raises one notification, not one per nested field.
        ''' </summary>
        Private wrrWatCourInfluField As wrrWatCourInflu
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property wrrWatCourInflu() As wrrWatCourInflu
            Get
                Return Me.wrrWatCourInfluField
            End Get
            Set
                Me.wrrWatCourInfluField = value
                Me.RaisePropertyChanged("wrrWatCourInflu")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same local-copy guard as in the other classes. Each class keeps its own event and
            ' raiser, so a subscriber to a wrapper does not observe changes made inside its nested
            ' payload.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
End Namespace
