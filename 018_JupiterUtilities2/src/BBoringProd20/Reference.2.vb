' Defines the data shapes exchanged with a SOAP-style service: create, list and read messages for
' documents tied to a locality, plus a list of borehole report entries. XmlSerializer maps each
' class to an element whose children appear in the sequence given by their Order values. Every
' setter stores its value and then calls that class's own RaisePropertyChanged, so listeners see
' each assignment. Optional integers are paired with a Specified flag that is never written to
' XML, and callers must set it alongside the value. Request types carry identifiers or new
' content, while responses add a receiptStruktur next to the returned records.
Option Strict On
Option Explicit On

Imports System

Namespace BBoringProd20
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class localityGeotechDocCreateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Create payload: the new document's bytes, name, type, comment and the owning localityId.
        ''' None of its members has a Specified flag, so all five elements are candidates for output
        ''' on every serialization.
        ''' </summary>
        Private commentField As String
        
        ''' <summary>
        ''' Kept as a raw byte array. The serializer converts it to base64 text on the way out and
        ''' back to bytes on the way in, so callers never handle the encoded form.
        ''' </summary>
        Private documentField() As Byte
        
        Private documentNameField As String
        
        Private documentTypeField As String
        
        Private localityIdField As Integer
        
        ''' <summary>
        ''' Order values 0 to 4 fix the element sequence in the XML. A new member needs its own
        ''' Order value, because XmlSerializer rejects a type where some serialized members have
        ''' Order and others do not.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property comment() As String
            Get
                Return Me.commentField
            End Get
            Set
                Me.commentField = value
                ' There is no equality check before notifying, so assigning the same string again
                ' still raises PropertyChanged.
                Me.RaisePropertyChanged("comment")
            End Set
        End Property
        
        ''' <summary>
        ''' DataType base64Binary makes the element text base64. For example, the 3 bytes 1, 2, 3
        ''' are written as the four characters "AQID". A null array leaves the element out.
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
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property documentName() As String
            Get
                Return Me.documentNameField
            End Get
            Set
                Me.documentNameField = value
                Me.RaisePropertyChanged("documentName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property documentType() As String
            Get
                Return Me.documentTypeField
            End Get
            Set
                Me.documentTypeField = value
                Me.RaisePropertyChanged("documentType")
            End Set
        End Property
        
        ''' <summary>
        ''' Integer with no Specified companion, so localityId is always written. If the caller
        ''' never assigns it, the default 0 is sent.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property localityId() As Integer
            Get
                Return Me.localityIdField
            End Get
            Set
                Me.localityIdField = value
                Me.RaisePropertyChanged("localityId")
            End Set
        End Property
        
        ''' <summary>
        ''' Declaring this event gives VB a hidden delegate field, PropertyChangedEvent, which
        ''' RaisePropertyChanged reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate into a local before the null test means a handler removed on
            ' another thread between the test and the call cannot turn the call into a null
            ' invocation.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Passes the property's literal name, so renaming a property without updating its
                ' string would notify listeners under the old name.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class localityGeotechDocListResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' List result: the matching document ids, the queried localityId and a receipt. Each id is
        ''' Nullable, so a missing id can be carried as an empty slot instead of being dropped.
        ''' </summary>
        Private documentIdField() As System.Nullable(Of Integer)
        
        Private localityIdField As Integer
        
        ''' <summary>
        ''' Backing flag for localityIdSpecified. It controls only whether localityId takes part in
        ''' XML, and it does not change the stored integer.
        ''' </summary>
        Private localityIdFieldSpecified As Boolean
        
        Private receiptStrukturField As receiptStruktur
        
        ''' <summary>
        ''' XmlElement on an array produces flat, repeated documentId elements with no wrapper
        ''' element. IsNullable means a Nothing entry is written as an empty element marked xsi:nil
        ''' rather than skipped, which keeps the positions of the remaining ids.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("documentId", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property documentId() As System.Nullable(Of Integer)()
            Get
                Return Me.documentIdField
            End Get
            Set
                Me.documentIdField = value
                Me.RaisePropertyChanged("documentId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property localityId() As Integer
            Get
                Return Me.localityIdField
            End Get
            Set
                Me.localityIdField = value
                Me.RaisePropertyChanged("localityId")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer follows the name-plus-Specified convention. When this flag is False,
        ''' localityId is omitted on output, and on input the flag reports whether the element was
        ''' present. For example, localityId = 42 with the flag left False serializes with no
        ''' localityId element at all.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property localityIdSpecified() As Boolean
            Get
                Return Me.localityIdFieldSpecified
            End Get
            Set
                ' Raises its own notification independently, so setting localityId does not turn
                ' this flag on. Code that fills a response by hand must set both.
                Me.localityIdFieldSpecified = value
                Me.RaisePropertyChanged("localityIdSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Nested element serialized through receiptStruktur's own mapping. A Nothing value leaves
        ''' the element out because IsNullable is not set here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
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
    Partial Public Class localityGeotechDocListStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' List request: the only input is the locality whose documents are wanted. Having no
        ''' Specified flag, it is always sent, as 0 if unassigned.
        ''' </summary>
        Private localityIdField As Integer
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property localityId() As Integer
            Get
                Return Me.localityIdField
            End Get
            Set
                Me.localityIdField = value
                Me.RaisePropertyChanged("localityId")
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
    Partial Public Class localityGeotechDocStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Full document record returned by a read. It holds the same content as the create payload
        ''' plus documentId, and both integer ids are optional through Specified flags.
        ''' </summary>
        Private commentField As String
        
        Private documentField() As Byte
        
        ''' <summary>
        ''' Paired with documentIdFieldSpecified below. A value stored here without that flag set to
        ''' True is not serialized.
        ''' </summary>
        Private documentIdField As Integer
        
        ''' <summary>
        ''' With this flag False, a record with no server-assigned id can be sent without emitting a
        ''' misleading documentId of 0.
        ''' </summary>
        Private documentIdFieldSpecified As Boolean
        
        Private documentNameField As String
        
        Private documentTypeField As String
        
        Private localityIdField As Integer
        
        Private localityIdFieldSpecified As Boolean
        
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
        ''' Order 2 sits between document and documentName, so this type's sequence differs from the
        ''' create payload, where documentName is at Order 2. The two types cannot be treated as one
        ''' XML shape.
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
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property documentIdSpecified() As Boolean
            Get
                ' Returns the presence flag directly; on input the serializer sets it to True only
                ' when a documentId element was actually read.
                Return Me.documentIdFieldSpecified
            End Get
            Set
                Me.documentIdFieldSpecified = value
                Me.RaisePropertyChanged("documentIdSpecified")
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
        
        ''' <summary>
        ''' Order 5 places localityId last. Reordering these values changes the expected element
        ''' sequence and can break reading replies that follow the old sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property localityId() As Integer
            Get
                Return Me.localityIdField
            End Get
            Set
                Me.localityIdField = value
                Me.RaisePropertyChanged("localityId")
            End Set
        End Property
        
        ''' <summary>
        ''' Same omit-when-False rule as documentIdSpecified, applied to localityId.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property localityIdSpecified() As Boolean
            Get
                Return Me.localityIdFieldSpecified
            End Get
            Set
                Me.localityIdFieldSpecified = value
                Me.RaisePropertyChanged("localityIdSpecified")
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
    Partial Public Class localityGeotechDocReadResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Read reply: one document record plus a receipt. The field's type is
        ''' localityGeotechDocStruktur, but the XML element name comes from the property name,
        ''' boreholeGeotechDocStruktur.
        ''' </summary>
        Private boreholeGeotechDocStrukturField As localityGeotechDocStruktur
        
        Private receiptStrukturField As receiptStruktur
        
        ''' <summary>
        ''' No element name is given, so serialization uses the property name. Renaming this
        ''' property would change the XML element and stop replies from binding.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeGeotechDocStruktur() As localityGeotechDocStruktur
            Get
                Return Me.boreholeGeotechDocStrukturField
            End Get
            Set
                Me.boreholeGeotechDocStrukturField = value
                ' The notification string must match the property name for bindings to refresh.
                Me.RaisePropertyChanged("boreholeGeotechDocStruktur")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                ' Same receipt element as in the list reply; here it follows the document record
                ' at Order 1.
                Return Me.receiptStrukturField
            End Get
            Set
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class localityGeotechDocReadStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Read request: identifies a single document by documentId. It has no Specified flag, so
        ''' the id is always written, as 0 if unassigned.
        ''' </summary>
        Private documentIdField As Integer
        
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
    Partial Public Class boreholeGeotechReportStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' One borehole report entry with dguNr, an optional fileId, a url and an optional
        ''' versionNr. Strings are left out when Nothing, and integers only when their Specified
        ''' flag is False.
        ''' </summary>
        Private dguNrField As String
        
        Private fileIdField As Integer
        
        ''' <summary>
        ''' Backing flag for fileIdSpecified. It gates whether fileId is written or was read.
        ''' </summary>
        Private fileIdFieldSpecified As Boolean
        
        Private urlField As String
        
        Private versionNrField As Integer
        
        ''' <summary>
        ''' Backing flag for versionNrSpecified, with the same role for versionNr.
        ''' </summary>
        Private versionNrFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property dguNr() As String
            Get
                Return Me.dguNrField
            End Get
            Set
                Me.dguNrField = value
                Me.RaisePropertyChanged("dguNr")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property fileId() As Integer
            Get
                Return Me.fileIdField
            End Get
            Set
                Me.fileIdField = value
                Me.RaisePropertyChanged("fileId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fileIdSpecified() As Boolean
            Get
                Return Me.fileIdFieldSpecified
            End Get
            Set
                Me.fileIdFieldSpecified = value
                Me.RaisePropertyChanged("fileIdSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property url() As String
            Get
                Return Me.urlField
            End Get
            Set
                Me.urlField = value
                Me.RaisePropertyChanged("url")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 3 after url. The flag for this value is the separate versionNrSpecified member.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property versionNr() As Integer
            Get
                Return Me.versionNrField
            End Get
            Set
                Me.versionNrField = value
                Me.RaisePropertyChanged("versionNr")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property versionNrSpecified() As Boolean
            Get
                ' Lets callers tell a version number of 0 that was sent apart from one that was
                ' never sent.
                Return Me.versionNrFieldSpecified
            End Get
            Set
                Me.versionNrFieldSpecified = value
                Me.RaisePropertyChanged("versionNrSpecified")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Each class has its own copy of this helper because they all inherit only Object, with no
        ''' shared base to hold it.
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
    Partial Public Class boreholeGeotechReportListResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Report list reply: a receipt followed by zero or more report entries.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        ''' <summary>
        ''' Stays Nothing, not an empty array, if no reports element was read, so code reading
        ''' reports should test for Nothing before looping.
        ''' </summary>
        Private reportsField() As boreholeGeotechReportStruktur
        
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
        
        ''' <summary>
        ''' Entries become repeated reports elements with no wrapper element. A Nothing entry inside
        ''' the array is written as an xsi:nil element, so consumers may find Nothing items among
        ''' the entries.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("reports", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property reports() As boreholeGeotechReportStruktur()
            Get
                Return Me.reportsField
            End Get
            Set
                Me.reportsField = value
                ' Replacing the whole array raises a notification, but changing an entry inside it
                ' does not.
                Me.RaisePropertyChanged("reports")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same local-copy pattern as the other classes, so the event can fire even when
            ' handlers are being removed concurrently.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
