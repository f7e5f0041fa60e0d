' Four XML-serializable data classes that carry a project phase's identifiers, its content
' structure and a receipt structure in a fixed element order for exchange with a web service. Each
' class keeps its values in private fields and exposes them through properties. Each setter stores
' the value first and then raises PropertyChanged with the property's name, so any listener or
' data binding sees every assignment. The classes hold references to one another's content and
' receipt types but contain no logic beyond storing values and notifying.
Option Strict On
Option Explicit On


Namespace BBoringProd20
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class projectPhaseDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing field for the numeric id, which stays 0 until set; on its own, 0 cannot tell
        ''' "not set" from a real id of 0.
        ''' </summary>
        Private projectPhaseIdField As Integer
        
        ''' <summary>
        ''' Follows the XmlSerializer "Specified" convention: when False, projectPhaseId is left out
        ''' of the XML, and on reading it becomes True only if the element was present. Setting
        ''' projectPhaseId does not set this flag, so callers must set both for the id to be sent.
        ''' </summary>
        Private projectPhaseIdFieldSpecified As Boolean
        
        ''' <summary>
        ''' A string form of the phase id, written as the second element. When Nothing,
        ''' XmlSerializer omits it because the attribute does not mark it as nullable.
        ''' </summary>
        Private projectPhaseIdSYSField As String
        
        ''' <summary>
        ''' Order 0 makes the numeric id the first child element. XmlSerializer requires that either
        ''' every element member has an Order or none does.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property projectPhaseId() As Integer
            Get
                Return Me.projectPhaseIdField
            End Get
            Set
                Me.projectPhaseIdField = value
                ' Raised after the field is written, so a handler reading the property sees the
                ' new value. It fires even when the value is unchanged.
                Me.RaisePropertyChanged("projectPhaseId")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. It only controls whether projectPhaseId
        ''' is emitted.
        ''' </summary>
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
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property projectPhaseIdSYS() As String
            Get
                Return Me.projectPhaseIdSYSField
            End Get
            Set
                Me.projectPhaseIdSYSField = value
                Me.RaisePropertyChanged("projectPhaseIdSYS")
            End Set
        End Property
        
        ''' <summary>
        ''' Implements INotifyPropertyChanged. In VB the compiler-backed delegate for this event is
        ''' reachable as PropertyChangedEvent, which RaisePropertyChanged reads.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Copies the delegate into a local before the null check. If another thread removes the
        ''' last handler between the check and the call, the call still uses the non-null copy
        ''' instead of failing.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class projectPhaseReadResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Read response body: the phase content comes first (Order 0), then the receipt (Order 1).
        ''' Either may be Nothing, and a null element is not written.
        ''' </summary>
        Private projectPhaseContentStrukturField As projectPhaseContentStruktur
        
        ''' <summary>
        ''' Receipt part of the read response, holding a reference to the receipt type.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property projectPhaseContentStruktur() As projectPhaseContentStruktur
            Get
                Return Me.projectPhaseContentStrukturField
            End Get
            Set
                Me.projectPhaseContentStrukturField = value
                ' Notifies with the property name exactly as declared, so bindings keyed on
                ' "projectPhaseContentStruktur" update.
                Me.RaisePropertyChanged("projectPhaseContentStruktur")
            End Set
        End Property
        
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
        ''' Each class declares its own event and raiser instead of sharing a base class. A change
        ''' to the notification pattern must therefore be repeated in all four classes.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class projectPhaseUpdateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The update response carries only a receipt, with no content element.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                Me.receiptStrukturField = value
                ' Assigning a new receipt object raises the event. Changes made inside an existing
                ' receipt do not raise it on this class.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class projectPhaseUpdateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The update request wraps a single content structure. When it is Nothing, the body
        ''' serializes with no child element.
        ''' </summary>
        Private projectPhaseContentStrukturField As projectPhaseContentStruktur
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property projectPhaseContentStruktur() As projectPhaseContentStruktur
            Get
                Return Me.projectPhaseContentStrukturField
            End Get
            Set
                Me.projectPhaseContentStrukturField = value
                ' Listeners get the name "projectPhaseContentStruktur" after the new reference is
                ' stored.
                Me.RaisePropertyChanged("projectPhaseContentStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The same local-copy pattern as the other classes guards against the handler list
            ' becoming empty between the check and the invocation.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
