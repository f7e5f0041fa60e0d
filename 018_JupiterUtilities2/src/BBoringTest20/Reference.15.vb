' Defines message bodies for a SOAP-style service that creates, updates and deletes locality
' geotech documents and creates borehole geotech records. XmlSerializer maps each class to an XML
' type in the service namespace given by XmlTypeAttribute and writes each property as an
' unqualified child element in its Order position. Each class keeps its values in private backing
' fields and implements INotifyPropertyChanged. Every property setter stores the value and then
' raises PropertyChanged with the property's name. The setters never check whether the value
' actually changed. Request classes carry the data sent to the service, and response classes
' expose the returned receipt.
Option Strict On
Option Explicit On


Namespace BBoringTest20
    
    ''' <summary>
    ''' Reply to a document create call. It can carry the new document's id and a receipt, and both
    ''' are optional on the wire.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class localityGeotechDocCreateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private documentIdField As Integer
        
        ''' <summary>
        ''' Tracks whether documentIdField holds a real value. An Integer cannot be Nothing, so this
        ''' flag is the only way to tell "no id" apart from an id of 0.
        ''' </summary>
        Private documentIdFieldSpecified As Boolean
        
        Private receiptStrukturField As receiptStruktur
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property documentId() As Integer
            Get
                Return Me.documentIdField
            End Get
            Set
                Me.documentIdField = value
                Me.RaisePropertyChanged("documentId")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML. XmlSerializer uses the documentIdSpecified
        ''' naming pattern instead: when the flag is False, serialization omits documentId, and
        ''' deserialization sets it to True when the element is present. Callers who set documentId
        ''' must also set this to True, or the id is silently left out.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property documentIdSpecified() As Boolean
            Get
                Return Me.documentIdFieldSpecified
            End Get
            Set
                Me.documentIdFieldSpecified = value
                Me.RaisePropertyChanged("documentIdSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 1 places this element after documentId. If receiptStruktur is Nothing, the element
        ''' is left out of the serialized XML rather than written empty.
        ''' </summary>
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
        ''' Raised by every setter in this class, including documentIdSpecified. Assigning
        ''' documentId and its flag therefore produces two notifications.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' The name is passed as a literal string. Renaming a property without updating its
        ''' matching call here leaves listeners receiving the old name.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Request body for changing an existing document. It sends five elements in the fixed order
    ''' comment, document, documentId, documentName, documentType.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class localityGeotechDocUpdateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private commentField As String
        
        Private documentField() As Byte
        
        Private documentIdField As Integer
        
        Private documentNameField As String
        
        Private documentTypeField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property comment() As String
            Get
                Return Me.commentField
            End Get
            Set
                Me.commentField = value
                Me.RaisePropertyChanged("comment")
            End Set
        End Property
        
        ''' <summary>
        ''' DataType base64Binary makes the serializer write the byte array as base64 text, so bytes
        ''' {1, 2, 3} become "AQID". The array reference is stored as given, so changing its
        ''' contents later changes what gets serialized but raises no PropertyChanged.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="base64Binary", Order:=1)>  _
        Public Property document() As Byte()
            Get
                Return Me.documentField
            End Get
            Set
                Me.documentField = value
                Me.RaisePropertyChanged("document")
            End Set
        End Property
        
        ''' <summary>
        ''' This id has no companion Specified flag, so it is always serialized. A default 0 is
        ''' written as a literal 0 element and is never omitted.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property documentId() As Integer
            Get
                Return Me.documentIdField
            End Get
            Set
                Me.documentIdField = value
                Me.RaisePropertyChanged("documentId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property documentName() As String
            Get
                Return Me.documentNameField
            End Get
            Set
                Me.documentNameField = value
                Me.RaisePropertyChanged("documentName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property documentType() As String
            Get
                Return Me.documentTypeField
            End Get
            Set
                Me.documentTypeField = value
                Me.RaisePropertyChanged("documentType")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply to an update call, holding only the receipt. Its structure is identical to the delete
    ''' response.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class localityGeotechDocUpdateResponse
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
    ''' Request body for deleting a document. The document is identified solely by documentId, which
    ''' is always sent, including a value of 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class localityGeotechDocDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private documentIdField As Integer
        
        ''' <summary>
        ''' Order 0 is the only position because this is the type's sole element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property documentId() As Integer
            Get
                Return Me.documentIdField
            End Get
            Set
                Me.documentIdField = value
                Me.RaisePropertyChanged("documentId")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply to a delete call. As with the other responses, the receipt element is simply absent in
    ''' the XML when receiptStruktur is Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class localityGeotechDocDeleteResponse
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
    ''' Request body for creating a borehole geotech record. It wraps one
    ''' boreholeGeotechContentStruktur element rather than listing the fields inline.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class boreholeGeotechCreateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private boreholeGeotechContentStrukturField As boreholeGeotechContentStruktur
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeGeotechContentStruktur() As boreholeGeotechContentStruktur
            Get
                Return Me.boreholeGeotechContentStrukturField
            End Get
            Set
                ' Only the reference is stored and reported. Later changes made inside the content
                ' object do not raise PropertyChanged on this wrapper.
                Me.boreholeGeotechContentStrukturField = value
                Me.RaisePropertyChanged("boreholeGeotechContentStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
