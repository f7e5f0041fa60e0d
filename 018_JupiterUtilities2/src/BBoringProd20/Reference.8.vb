' Holds the data objects for request and response messages that XmlSerializer maps to and from XML
' elements in one fixed namespace. Response classes carry a receipt object, and some also carry a
' content object, while request structures carry integer ids or a nested content object. Each
' class keeps its values in private fields behind properties. Each setter stores the new value and
' then raises PropertyChanged through the class's own RaisePropertyChanged. Callers may set
' properties in any order, because the XML element order comes from each property's Order value,
' not from assignment order.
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
    Partial Public Class waterSampleCreateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Stays Nothing until the receipt is set or deserialized, and XmlSerializer writes no
        ''' element for a Nothing reference here.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur

        ''' <summary>
        ''' Carries data alongside the receipt and is written after it because its property has
        ''' Order 1. Either field can be Nothing independently of the other.
        ''' </summary>
        Private waterSampleReadStrukturField As waterSampleReadStruktur

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
        Public Property receiptStruktur() As receiptStruktur
            Get
                ' Returns the stored reference itself, so a change made through the returned
                ' object shows up here without raising PropertyChanged on this class.
                Return Me.receiptStrukturField
            End Get
            Set(value As receiptStruktur)
                ' The field is assigned before the event is raised, so a handler that reads the
                ' property already sees the new value.
                Me.receiptStrukturField = value
                ' Fires on every assignment, even when the same object is set again, so listeners
                ' may be notified more than once for one logical value. The string must match the
                ' property name exactly, or bound listeners will not refresh.
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)> _
        Public Property waterSampleReadStruktur() As waterSampleReadStruktur
            Get
                ' Like the receipt getter, this hands out the shared reference, not a snapshot.
                Return Me.waterSampleReadStrukturField
            End Get
            Set(value As waterSampleReadStruktur)
                Me.waterSampleReadStrukturField = value
                ' Uses the literal property name, so renaming the property also needs this string
                ' updated to keep bindings working.
                Me.RaisePropertyChanged("waterSampleReadStruktur")
            End Set
        End Property

        ''' <summary>
        ''' This is the single notification channel that every setter in the class reports through.
        ''' Visual Basic stores the subscribed handlers in a hidden PropertyChangedEvent field,
        ''' which RaisePropertyChanged reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Protected, so code in this class or a derived class can signal a change for any property
        ''' name. A Nothing or empty name would still be passed on unchanged.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copies the handler list into a local first, so an unsubscribe on another thread
            ' between the check and the call cannot turn the invocation into a null call.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing and the method returns without doing
            ' anything.
            If (Not (propertyChanged) Is Nothing) Then
                ' Calls every subscribed handler in turn, on the caller's thread, with this object
                ' as the sender. An exception thrown by a handler propagates back out of the
                ' property setter.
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
    Partial Public Class waterSampleCreateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The only payload of this request structure. If it is left Nothing, the serialized
        ''' element is empty.
        ''' </summary>
        Private waterSampleContentStrukturField As waterSampleContentStruktur

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
        Public Property waterSampleContentStruktur() As waterSampleContentStruktur
            Get
                Return Me.waterSampleContentStrukturField
            End Get
            Set(value As waterSampleContentStruktur)
                Me.waterSampleContentStrukturField = value
                ' Raised after the store, in the same pattern as every setter in this file.
                Me.RaisePropertyChanged("waterSampleContentStruktur")
            End Set
        End Property

        ''' <summary>
        ''' Declared separately in each class because every class implements INotifyPropertyChanged
        ''' on its own, with no shared base class.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The same copy-then-check step as the other classes, which keeps the call safe
            ' against handlers being removed concurrently.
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
    Partial Public Class sampleSiteLocalityDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' A delete response holds only the receipt, so whatever the call reports back has to be
        ''' read from this object.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set(value As receiptStruktur)
                Me.receiptStrukturField = value
                ' The setter notifies even when the service-side deserializer assigns the value,
                ' but no one has subscribed at that point, so the event then does nothing.
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property

        ''' <summary>
        ''' Subscribers attach here, and RaisePropertyChanged reads them back through the hidden
        ''' backing field.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Reads the event's backing field once into a local, so the list of handlers that gets
            ' called is fixed at this moment.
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
    Partial Public Class sampleSiteLocalityDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' An Integer with no companion Specified flag, so XmlSerializer always writes it. An id
        ''' that was never set goes out as 0, not as a missing element.
        ''' </summary>
        Private localityIdField As Integer

        ''' <summary>
        ''' Written after localityId (Order 1). This pair is the entire request content, with no
        ''' object references.
        ''' </summary>
        Private sampleSiteIdField As Integer

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
        Public Property localityId() As Integer
            Get
                ' Returns 0 until it is assigned or deserialized, because Integer fields start at
                ' zero.
                Return Me.localityIdField
            End Get
            Set(value As Integer)
                Me.localityIdField = value
                ' Integers are compared by nothing here either, so setting 5 over 5 still raises
                ' the event.
                Me.RaisePropertyChanged("localityId")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)> _
        Public Property sampleSiteId() As Integer
            Get
                ' Has the same zero default as localityId, so the caller has to assign both ids
                ' before sending.
                Return Me.sampleSiteIdField
            End Get
            Set(value As Integer)
                Me.sampleSiteIdField = value
                ' Notifies with the exact property name so that each id can be tracked by its own
                ' binding.
                Me.RaisePropertyChanged("sampleSiteId")
            End Set
        End Property

        ''' <summary>
        ''' Separate from any other class's event, so handlers attached to this structure hear only
        ''' about its two ids.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' Skips the call entirely when nothing is listening, which is the usual case during
            ' deserialization.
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
    Partial Public Class sampleSiteDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The receipt is the only content of this delete response, so a Nothing value means no
        ''' receipt element was present in the XML.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set(value As receiptStruktur)
                Me.receiptStrukturField = value
                ' Raised after the assignment, which keeps the observed state consistent for
                ' handlers.
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property

        ''' <summary>
        ''' Part of the INotifyPropertyChanged contract, which binding frameworks subscribe to
        ''' automatically.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' The local copy, not the event field, is tested and invoked, so the list of handlers
            ' cannot change between the check and the call.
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
    Partial Public Class sampleSiteDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The single id in this request. Because Integer cannot be Nothing, an unset id is sent as
        ''' 0.
        ''' </summary>
        Private sampleSiteIdField As Integer

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
        Public Property sampleSiteId() As Integer
            Get
                Return Me.sampleSiteIdField
            End Get
            Set(value As Integer)
                Me.sampleSiteIdField = value
                ' Fires even when the id is unchanged, because the setter does no equality check.
                Me.RaisePropertyChanged("sampleSiteId")
            End Set
        End Property

        ''' <summary>
        ''' Handlers added here are notified only about sampleSiteId.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' Returns silently when there are no subscribers, so setting properties never depends
            ' on a listener being present.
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
    Partial Public Class sampleSiteUpdateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' An update response returns only the receipt, with no echo of the updated content.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set(value As receiptStruktur)
                Me.receiptStrukturField = value
                ' The name passed here has to stay in step with the property name for bindings to
                ' resolve it.
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property

        ''' <summary>
        ''' The backing field for this event is what RaisePropertyChanged copies before invoking.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' A null handler list means no subscribers, and the call is skipped.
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
    Partial Public Class sampleSiteUpdateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The update request wraps one content object. The same content type also appears in the
        ''' read response, so one object can be read, edited and sent back.
        ''' </summary>
        Private sampleSiteContentStrukturField As sampleSiteContentStruktur

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
        Public Property sampleSiteContentStruktur() As sampleSiteContentStruktur
            Get
                Return Me.sampleSiteContentStrukturField
            End Get
            Set(value As sampleSiteContentStruktur)
                Me.sampleSiteContentStrukturField = value
                ' Replacing the content object raises the event, but changing members inside the
                ' existing object does not notify through this class.
                Me.RaisePropertyChanged("sampleSiteContentStruktur")
            End Set
        End Property

        ''' <summary>
        ''' Notifications go to subscribers of this request structure only.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' The same null-safe invocation pattern as the rest of the file.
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
    Partial Public Class sampleSiteReadResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Written first (Order 0), ahead of the content, which matches the element sequence the
        ''' deserializer expects.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur

        ''' <summary>
        ''' Holds the content that was read. It can be Nothing if the XML has no matching element,
        ''' so callers should check it before using it.
        ''' </summary>
        Private sampleSiteContentStrukturField As sampleSiteContentStruktur

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set(value As receiptStruktur)
                Me.receiptStrukturField = value
                ' The receipt and the content raise separate notifications, so a listener can tell
                ' which part changed.
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)> _
        Public Property sampleSiteContentStruktur() As sampleSiteContentStruktur
            Get
                Return Me.sampleSiteContentStrukturField
            End Get
            Set(value As sampleSiteContentStruktur)
                Me.sampleSiteContentStrukturField = value
                ' Raised after the content reference is stored, in the same way as the receipt
                ' setter above.
                Me.RaisePropertyChanged("sampleSiteContentStruktur")
            End Set
        End Property

        ''' <summary>
        ''' One event covers both properties, and the property name in the event arguments tells
        ''' them apart.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' Invokes the copied delegate only when at least one handler is attached.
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
    Partial Public Class boreholeEnvironmentCreateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' A create response here returns only the receipt, unlike the water-sample create
        ''' response, which also returns read data.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set(value As receiptStruktur)
                Me.receiptStrukturField = value
                ' Notifies unconditionally after the store, as in every setter here.
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property

        ''' <summary>
        ''' Declared in this class only, so listeners have to subscribe on each response instance
        ''' they want to watch.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' The final null check keeps an unobserved object from failing when a property is set.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

End Namespace
