' Holds the XML message shapes for creating and reading air samples, deleting borehole fossils and
' updating borehole geology, exchanged with a SOAP service through XmlSerializer. Request types
' carry the input and response types carry the result, and each response holds a receiptStruktur
' for the outcome. Every class keeps its state in private backing fields. Its properties write
' those fields, and each setter then raises PropertyChanged with the property's own name, so bound
' UI or listeners see every assignment. Order values on the element attributes fix the sequence of
' child elements, which the service schema expects.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.ServiceModel


Namespace BBoringProd20
''' <summary>
''' Reply to an air sample read: the sample content that was fetched, plus a receipt. When
''' deserializing, the serializer fills both properties in Order 0 then 1, so listeners attached
''' before deserialization see content first.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
Public Class airSampleReadResponse
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Stays Nothing until assigned, or until the matching element appears in a deserialized reply.
    ''' The serializer omits a Nothing reference-type element rather than writing an empty one.
    ''' </summary>
    Private airSampleContentStrukturField As airSampleContentStruktur
    
    Private receiptStrukturField As receiptStruktur
    
    ''' <summary>
    ''' Unqualified form writes the child element without a namespace prefix. Order 0 places it
    ''' ahead of the receipt element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
    Public Property airSampleContentStruktur() As airSampleContentStruktur
        Get
            Return Me.airSampleContentStrukturField
        End Get
        Set
            Me.airSampleContentStrukturField = value
            ' The setter stores the value before raising the event, so a handler that reads the
            ' property back gets the new value. It raises even when the new value equals the old
            ' one.
            Me.RaisePropertyChanged("airSampleContentStruktur")
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
    Public Property receiptStruktur() As receiptStruktur
        Get
            Return Me.receiptStrukturField
        End Get
        Set
            Me.receiptStrukturField = value
            ' The name string must match the property name exactly, or binding code that filters
            ' on it will miss the change.
            Me.RaisePropertyChanged("receiptStruktur")
        End Set
    End Property
    
    ''' <summary>
    ''' With no subscribers, RaiseEvent in Visual Basic does nothing, so setters work on objects
    ''' that nobody observes.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Protected so a derived class can raise the same notification for members it adds. Each class
    ''' in this namespace declares its own copy of this method instead of sharing a base class.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Identifies one air sample by wrapping a sampleIdentifierStruktur. It serves as the read
''' request's payload and also comes back inside airSampleCreateResponse.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
Public Class airSampleReadStruktur
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private sampleIdentifierStrukturField As sampleIdentifierStruktur
    
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
    Public Property sampleIdentifierStruktur() As sampleIdentifierStruktur
        Get
            Return Me.sampleIdentifierStrukturField
        End Get
        Set
            Me.sampleIdentifierStrukturField = value
            Me.RaisePropertyChanged("sampleIdentifierStruktur")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Reply to an air sample create. It returns the identifier of the new sample inside an
''' airSampleReadStruktur, so the same object can be passed straight to a later read, along with a
''' receipt.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
Public Class airSampleCreateResponse
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Reuses the read-request shape so the identifier needs no separate type.
    ''' </summary>
    Private airSampleReadStrukturField As airSampleReadStruktur
    
    Private receiptStrukturField As receiptStruktur
    
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
    Public Property airSampleReadStruktur() As airSampleReadStruktur
        Get
            Return Me.airSampleReadStrukturField
        End Get
        Set
            Me.airSampleReadStrukturField = value
            Me.RaisePropertyChanged("airSampleReadStruktur")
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
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Create request. Its only element is the content to store, and it has the same type as the
''' content a read returns.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
Public Class airSampleCreateStruktur
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private airSampleContentStrukturField As airSampleContentStruktur
    
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
    Public Property airSampleContentStruktur() As airSampleContentStruktur
        Get
            Return Me.airSampleContentStrukturField
        End Get
        Set
            Me.airSampleContentStrukturField = value
            Me.RaisePropertyChanged("airSampleContentStruktur")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Reply to a fossil delete. It carries only a receipt, with no echo of what was removed.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
Public Class boreholeFossilsDeleteResponse
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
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

''' <summary>
''' Delete request that addresses fossils by borehole number, a list of fossil numbers and a sample
''' number. Elements go out in the order boreholeNo, fossilNoList, sampleNo.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
Public Class boreholeFossilsDeleteStruktur
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    Private boreholeNoField As String
    
    ''' <summary>
    ''' Array of nullable integers, so one entry can be absent while its position in the list is
    ''' kept.
    ''' </summary>
    Private fossilNoListField() As System.Nullable(Of Integer)
    
    ''' <summary>
    ''' A value type, so it is never Nothing. An instance that is never set sends 0, and no
    ''' Specified flag exists to suppress the element.
    ''' </summary>
    Private sampleNoField As Integer
    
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
    ''' The attribute on the array property writes one repeated fossilNoList element per entry, with
    ''' no wrapper element. IsNullable makes a Nothing entry go out as an element with xsi:nil set
    ''' to true instead of being dropped. For example, {3, Nothing, 7} produces three elements: 3, a
    ''' nil element, then 7. A Nothing array produces no elements at all.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("fossilNoList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=1)>  _
    Public Property fossilNoList() As System.Nullable(Of Integer)()
        Get
            Return Me.fossilNoListField
        End Get
        Set
            Me.fossilNoListField = value
            Me.RaisePropertyChanged("fossilNoList")
        End Set
    End Property
    
    ''' <summary>
    ''' Order 2 puts this element after every repeated fossilNoList element, so the fossil numbers
    ''' stay contiguous.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
    Public Property sampleNo() As Integer
        Get
            Return Me.sampleNoField
        End Get
        Set
            Me.sampleNoField = value
            Me.RaisePropertyChanged("sampleNo")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' The event carries the sender and the property name only. Handlers must read the property
        ' again to get the value.
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Reply to a geology update. Like the fossil delete reply, it returns only a receipt.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
Public Class boreholeGeologyUpdateResponse
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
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

''' <summary>
''' Update request that wraps one boreholeGeologyStruktur. The borehole number sits inside that
''' structure, not on this wrapper.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
Public Class boreholeGeologyUpdateStruktur
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Left Nothing, the element is omitted from the request entirely.
    ''' </summary>
    Private boreholeGeologyStrukturField As boreholeGeologyStruktur
    
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
    Public Property boreholeGeologyStruktur() As boreholeGeologyStruktur
        Get
            Return Me.boreholeGeologyStrukturField
        End Get
        Set
            Me.boreholeGeologyStrukturField = value
            Me.RaisePropertyChanged("boreholeGeologyStruktur")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Geology record for one borehole: repeated analyses, fossils, lithSamp, minerals and minorComps
''' entries around a single boreholeNo. Each array is written as a flat run of same-named elements,
''' not inside a container element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
Public Class boreholeGeologyStruktur
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Each array field stays Nothing until it is assigned or deserialized. Code that reads these
    ''' must check for Nothing before indexing or looping.
    ''' </summary>
    Private analysesField() As analyses
    
    Private boreholeNoField As String
    
    Private fossilsField() As fossils
    
    Private lithSampField() As lithSamp
    
    Private mineralsField() As minerals
    
    Private minorCompsField() As minorComps
    
    ''' <summary>
    ''' Order 0 places all analyses elements first, before boreholeNo. IsNullable writes a Nothing
    ''' item as a nil element, so the count of entries in the array is kept.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("analyses", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=0)>  _
    Public Property analyses() As analyses()
        Get
            Return Me.analysesField
        End Get
        Set
            Me.analysesField = value
            Me.RaisePropertyChanged("analyses")
        End Set
    End Property
    
    ''' <summary>
    ''' Order 1 puts the single borehole number between the analyses run and the fossils run, not at
    ''' the head of the record. Reordering these properties without their Order values would change
    ''' where the element appears.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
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
    ''' Like analyses, this array has no wrapper element, so an empty array and a Nothing array both
    ''' produce zero fossils elements. A reader on the other side cannot tell the two apart.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("fossils", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=2)>  _
    Public Property fossils() As fossils()
        Get
            Return Me.fossilsField
        End Get
        Set
            Me.fossilsField = value
            Me.RaisePropertyChanged("fossils")
        End Set
    End Property
    
    ''' <summary>
    ''' Order 3. An entry set to Nothing appears as a lithSamp element marked nil.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("lithSamp", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=3)>  _
    Public Property lithSamp() As lithSamp()
        Get
            Return Me.lithSampField
        End Get
        Set
            Me.lithSampField = value
            Me.RaisePropertyChanged("lithSamp")
        End Set
    End Property
    
    ''' <summary>
    ''' Order 4, between lithSamp and minorComps.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("minerals", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=4)>  _
    Public Property minerals() As minerals()
        Get
            Return Me.mineralsField
        End Get
        Set
            Me.mineralsField = value
            Me.RaisePropertyChanged("minerals")
        End Set
    End Property
    
    ''' <summary>
    ''' Order 5, the last element in the record.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("minorComps", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=5)>  _
    Public Property minorComps() As minorComps()
        Get
            Return Me.minorCompsField
        End Get
        Set
            Me.minorCompsField = value
            ' Replacing the whole array raises the event. Changing one element inside the existing
            ' array does not raise any event.
            Me.RaisePropertyChanged("minorComps")
        End Set
    End Property
    
    ''' <summary>
    ''' Each class declares its own event, so a listener must subscribe to every nested object it
    ''' wants to watch. A change inside a fossils entry, for example, does not bubble up to this
    ''' record.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

End Namespace
