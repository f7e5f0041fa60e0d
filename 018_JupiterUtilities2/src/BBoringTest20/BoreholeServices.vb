' Holds the request and response bodies that XmlSerializer reads and writes for a borehole web
' service. The requests cover creating and updating borehole geology, deleting fossils from a
' sample, and creating a sample site. Create and update requests each wrap one nested structure.
' The delete request names its targets by borehole number, a list of fossil numbers and a sample
' number. Every response carries a receipt structure, and the geology create response also returns
' a read structure ahead of it. Each setter stores its value and then raises PropertyChanged, and
' the Order values, not the declaration order, fix the element sequence in the XML.
Option Strict Off

Namespace BBoringTest20

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),
System.SerializableAttribute(),
System.Diagnostics.DebuggerStepThroughAttribute(),
System.ComponentModel.DesignerCategoryAttribute("code"),
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>
    Partial Public Class boreholeGeologyCreateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Backing store for the only payload of the request. While it is Nothing, XmlSerializer
        ''' leaves the element out rather than writing an empty one.
        ''' </summary>
        Private boreholeGeologyStrukturField As boreholeGeologyStruktur

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property boreholeGeologyStruktur() As boreholeGeologyStruktur
            Get
                ' Returns the stored reference, so changing the nested structure's own properties
                ' does not raise this class's PropertyChanged. Only assigning a new object through
                ' the setter does.
                Return Me.boreholeGeologyStrukturField
            End Get
            Set(value As boreholeGeologyStruktur)
                Me.boreholeGeologyStrukturField = value
                ' The event fires after the field is written, so a handler that reads the property
                ' sees the new value. It fires on every assignment, including one that repeats the
                ' current value.
                Me.RaisePropertyChanged("boreholeGeologyStruktur")
            End Set
        End Property

        ''' <summary>
        ''' Declaring the event gives Visual Basic a hidden PropertyChangedEvent delegate field,
        ''' which RaisePropertyChanged reads directly instead of using RaiseEvent.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Protected, so a subclass can raise the event for properties it adds. The name passed
        ''' should match a real property name, because bound handlers look the property up by that
        ''' string.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate to a local first means that if a handler is removed on another
            ' thread between the check and the call, the local copy is still invoked rather than a
            ' field that has become Nothing.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing and the call is skipped, so setters run
            ' during deserialization do no event work.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),
    System.SerializableAttribute(),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>
    Partial Public Class boreholeGeologyCreateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Read-back structure returned by the create call. Its Order of 0 places it before the
        ''' receipt, and it stays Nothing when the response has no such element.
        ''' </summary>
        Private boreholeGeologyReadStrukturField As boreholeGeologyReadStruktur

        ''' <summary>
        ''' Filled from the receipt element, which follows the read structure in the create
        ''' response.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property boreholeGeologyReadStruktur() As boreholeGeologyReadStruktur
            Get
                Return Me.boreholeGeologyReadStrukturField
            End Get
            Set(value As boreholeGeologyReadStruktur)
                Me.boreholeGeologyReadStrukturField = value
                Me.RaisePropertyChanged("boreholeGeologyReadStruktur")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set(value As receiptStruktur)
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),
    System.SerializableAttribute(),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>
    Partial Public Class boreholeGeologyUpdateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Update wraps the same geology type as create, so one populated structure can be sent
        ''' through either request.
        ''' </summary>
        Private boreholeGeologyStrukturField As boreholeGeologyStruktur

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property boreholeGeologyStruktur() As boreholeGeologyStruktur
            Get
                Return Me.boreholeGeologyStrukturField
            End Get
            Set(value As boreholeGeologyStruktur)
                Me.boreholeGeologyStrukturField = value
                Me.RaisePropertyChanged("boreholeGeologyStruktur")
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),
    System.SerializableAttribute(),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>
    Partial Public Class boreholeGeologyUpdateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Update responses carry only the receipt, without the read-back structure that the create
        ''' response includes.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set(value As receiptStruktur)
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),
    System.SerializableAttribute(),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>
    Partial Public Class boreholeFossilsDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' First element of the delete request. A Nothing value leaves the element out of the XML
        ''' entirely.
        ''' </summary>
        Private boreholeNoField As String

        ''' <summary>
        ''' Each array item is written as its own sibling fossilNoList element, with no wrapper
        ''' element. IsNullable makes a Nothing item appear as an element marked xsi:nil instead of
        ''' being dropped. For example, {3, Nothing, 7} becomes three fossilNoList elements, the
        ''' second one nil. A Nothing array writes no fossilNoList elements at all.
        ''' </summary>
        Private fossilNoListField() As Global.System.Nullable(Of Integer)

        ''' <summary>
        ''' Integer is a value type, so it starts at 0 and is always written as the last element,
        ''' even if it was never set. An unset sample number therefore goes out as 0.
        ''' </summary>
        Private sampleNoField As Integer

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set(value As String)
                Me.boreholeNoField = value
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("fossilNoList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=1)>
        Public Property fossilNoList() As Global.System.Nullable(Of Integer)()
            Get
                ' Hands back the array itself, so replacing an item inside it raises no event.
                ' Only assigning a whole array through the setter notifies listeners.
                Return Me.fossilNoListField
            End Get
            Set(value As Global.System.Nullable(Of Integer)())
                Me.fossilNoListField = value
                Me.RaisePropertyChanged("fossilNoList")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>
        Public Property sampleNo() As Integer
            Get
                Return Me.sampleNoField
            End Get
            Set(value As Integer)
                ' Assigning 0 still raises PropertyChanged, even though 0 is also the value the
                ' field holds before any assignment.
                Me.sampleNoField = value
                Me.RaisePropertyChanged("sampleNo")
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),
    System.SerializableAttribute(),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>
    Partial Public Class boreholeFossilsDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Delete responses carry only a receipt, written as their sole Order 0 element.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set(value As receiptStruktur)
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),
System.SerializableAttribute(),
System.Diagnostics.DebuggerStepThroughAttribute(),
System.ComponentModel.DesignerCategoryAttribute("code"),
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>
    Partial Public Class sampleSiteCreateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The sample site request has the same single-payload shape as the geology create request,
        ''' wrapping one content structure as its only element.
        ''' </summary>
        Private sampleSiteContentStrukturField As sampleSiteContentStruktur

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property sampleSiteContentStruktur() As sampleSiteContentStruktur
            Get
                Return Me.sampleSiteContentStrukturField
            End Get
            Set(value As sampleSiteContentStruktur)
                Me.sampleSiteContentStrukturField = value
                Me.RaisePropertyChanged("sampleSiteContentStruktur")
            End Set
        End Property

        ''' <summary>
        ''' Each class declares its own event and raiser rather than sharing a base class, so a
        ''' change to the notification logic must be repeated in every class here.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

End Namespace
