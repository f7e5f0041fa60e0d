' Defines the data shapes that XmlSerializer reads and writes for air-sample read, update and
' delete calls, and for deleting supplementary remarks, in the namespace set on each type. Each
' class holds its child structures or values in private backing fields, and its public properties
' are the serialized elements, written in the order given by each Order value. Every setter stores
' the new value first and only then raises PropertyChanged with the property's own name, so a
' handler that reads the property back sees the new value. The classes do not depend on each
' other, and none of them checks its input.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace BBoringTest20

    ''' <summary>
    ''' Response to a read. The sample content comes before the receipt in the XML, because of Order
    ''' 0 and Order 1 on the two properties.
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
        ''' Stays Nothing until a setter or the deserializer assigns it. XmlSerializer leaves a
        ''' Nothing reference out of the output instead of writing an empty element.
        ''' </summary>
        Private airSampleContentStrukturField As airSampleContentStruktur

        Private receiptStrukturField As receiptStruktur

        ''' <summary>
        ''' Unqualified form writes the child element without a namespace prefix, while the type
        ''' itself belongs to the namespace in its XmlType attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property airSampleContentStruktur() As airSampleContentStruktur
            Get
                Return Me.airSampleContentStrukturField
            End Get
            Set
                Me.airSampleContentStrukturField = value
                ' Raised on every assignment, including one that stores the same reference again
                ' or Nothing. Handlers cannot use the event to tell whether the value really
                ' changed.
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
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property

        ''' <summary>
        ''' With no handlers attached, RaiseEvent does nothing, so objects built only to be
        ''' serialized need no subscriber.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Protected, so a derived class can signal a change to a property it adds. The name passed
        ''' should match the property's name exactly, because binding code compares it as a string.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Request body for an update. It carries only the full sample content, with no separate
    ''' identifier element, unlike the delete request below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class airSampleUpdateStruktur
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
    ''' Response to an update. It holds only the receipt, at Order 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class airSampleUpdateResponse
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
    ''' Request body for deleting an air sample. It names the sample through an identifier structure
    ''' rather than sending the full content.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class airSampleDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' When this is Nothing, the request is written without any identifier element.
        ''' </summary>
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
    ''' Response to an air-sample delete. Its shape matches the update response, holding only a
    ''' receipt.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class airSampleDeleteResponse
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
    ''' Request body for deleting remarks. It gives a project string, any number of remark ids, and
    ''' one sample id, in that element order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class supplRemarksDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' A Nothing project is left out of the XML, and an empty string is written as an empty
        ''' element.
        ''' </summary>
        Private projectField As String

        ''' <summary>
        ''' An array rather than a single value, so one request can name several remarks. Each entry
        ''' may be Nothing.
        ''' </summary>
        Private remarkIdField() As System.Nullable(Of Integer)

        Private sampleIdField As Integer

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property project() As String
            Get
                Return Me.projectField
            End Get
            Set
                Me.projectField = value
                Me.RaisePropertyChanged("project")
            End Set
        End Property

        ''' <summary>
        ''' Because the attribute has an explicit element name and no XmlArray attribute, each array
        ''' entry becomes its own repeated remarkId element, with no wrapper. IsNullable True writes
        ''' a Nothing entry as an element marked xsi:nil rather than dropping it. For example, the
        ''' array {5, Nothing, 7} gives three remarkId elements, and the middle one is nil. A
        ''' Nothing array writes no remarkId elements at all.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("remarkId", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=1)>  _
        Public Property remarkId() As System.Nullable(Of Integer)()
            Get
                Return Me.remarkIdField
            End Get
            Set
                ' Stores the caller's array reference as it is. Changing the array's entries later
                ' raises no PropertyChanged event, since only this setter raises it.
                Me.remarkIdField = value
                Me.RaisePropertyChanged("remarkId")
            End Set
        End Property

        ''' <summary>
        ''' A plain Integer has no Nothing state, so this element is always written. An instance
        ''' whose sampleId was never set sends 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property sampleId() As Integer
            Get
                Return Me.sampleIdField
            End Get
            Set
                Me.sampleIdField = value
                Me.RaisePropertyChanged("sampleId")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Every class in this namespace has its own copy of this helper, so a change to how the
        ''' event is raised has to be made in each class.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Response to a remark delete. It has the same single receipt element at Order 0 as the
    ''' air-sample responses.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class supplRemarksDeleteResponse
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
End Namespace
