' Defines the XML-serializable message types for a web-service namespace: two request types that
' each pair an action string with one entity, two response types that each wrap a single
' responseAll result, and the drwplantcompanytype entity itself. XmlSerializer reads and writes
' these classes, and the Order values on each class fix the sequence of its child elements. Every
' property setter stores the value first and then raises PropertyChanged through the class's own
' RaisePropertyChanged, so bound listeners always read the new value. Value-type fields of the
' entity carry a companion Specified flag that decides whether their element appears in the XML at
' all.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace PCJupiterXLProd

    ''' <summary>
    ''' Reply to a drwplantcompanytype request, holding just the totalResponse element; XmlType
    ''' places it in the service namespace, while Unqualified forms keep its child element
    ''' unprefixed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class drwplantcompanytypeCUDResponse
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Stays Nothing until a caller or deserializer assigns it; as a reference type,
        ''' XmlSerializer omits the element while it is Nothing.
        ''' </summary>
        Private totalResponseField As responseAll

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property totalResponse() As responseAll
            Get
                Return Me.totalResponseField
            End Get
            Set
                ' Assigning before raising matters: a handler that reads totalResponse inside the
                ' event sees the new value, not the old one.
                Me.totalResponseField = value
                Me.RaisePropertyChanged("totalResponse")
            End Set
        End Property

        ''' <summary>
        ''' Raised by every property setter in this class, including when the assigned value equals
        ''' the current one, since no comparison is made.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so no null check is needed; the
            ' sender is always this instance.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Request message sent to the service: an action string followed by the drwplantcompanytype
    ''' entity it applies to.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class drwplantcompanytypeRequest
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Free-form text with no validation here; whatever string is assigned is written as-is
        ''' into the action element.
        ''' </summary>
        Private actionField As String

        Private drwplantcompanytypeField As drwplantcompanytype

        ''' <summary>
        ''' Order 0 puts action before the entity element, and a sequence-based schema on the
        ''' receiving side may reject a different order.
        ''' </summary>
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

        ''' <summary>
        ''' The property shares its name with its type, which is legal in Visual Basic; inside this
        ''' class the name resolves to the property.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property drwplantcompanytype() As drwplantcompanytype
            Get
                Return Me.drwplantcompanytypeField
            End Get
            Set
                Me.drwplantcompanytypeField = value
                Me.RaisePropertyChanged("drwplantcompanytype")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Entity record with nine serialized elements in a fixed order; the three Integer and Date
    ''' members each have an XmlIgnore'd Specified flag, while String members are simply omitted
    ''' when Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class drwplantcompanytype
        Implements System.ComponentModel.INotifyPropertyChanged

        Private companytypeField As String

        ''' <summary>
        ''' Integer defaults to 0, so without the Specified flag a missing element could not be told
        ''' apart from an explicit 0.
        ''' </summary>
        Private companytypenoField As Integer

        ''' <summary>
        ''' Starts False, so a fresh instance omits companytypeno even after the value is set; for
        ''' example, companytypeno = 5 with the flag still False writes no element, and the reader
        ''' sees its default of 0.
        ''' </summary>
        Private companytypenoFieldSpecified As Boolean

        Private guidField As String

        Private guidDrwplantField As String

        Private insertdateField As Date

        Private insertdateFieldSpecified As Boolean

        Private insertuserField As String

        Private plantidField As Integer

        Private plantidFieldSpecified As Boolean

        Private updatedateField As Date

        Private updatedateFieldSpecified As Boolean

        Private updateuserField As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property companytype() As String
            Get
                Return Me.companytypeField
            End Get
            Set
                Me.companytypeField = value
                Me.RaisePropertyChanged("companytype")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property companytypeno() As Integer
            Get
                Return Me.companytypenoField
            End Get
            Set
                Me.companytypenoField = value
                Me.RaisePropertyChanged("companytypeno")
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer pairs this with companytypeno by the name pattern; on deserialization it
        ''' becomes True only when the companytypeno element is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property companytypenoSpecified() As Boolean
            Get
                Return Me.companytypenoFieldSpecified
            End Get
            Set
                Me.companytypenoFieldSpecified = value
                Me.RaisePropertyChanged("companytypenoSpecified")
            End Set
        End Property

        ''' <summary>
        ''' A plain String with no format check; any text, including an empty string, is serialized
        ''' as an element, while Nothing omits it.
        ''' </summary>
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
        Public Property guidDrwplant() As String
            Get
                Return Me.guidDrwplantField
            End Get
            Set
                Me.guidDrwplantField = value
                Me.RaisePropertyChanged("guidDrwplant")
            End Set
        End Property

        ''' <summary>
        ''' Date defaults to Date.MinValue, so set insertdateSpecified to True whenever a real
        ''' timestamp must reach the service.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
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
        ''' Same pattern as companytypenoSpecified: XmlIgnore keeps the flag itself out of the XML,
        ''' and it only gates the insertdate element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property insertdateSpecified() As Boolean
            Get
                Return Me.insertdateFieldSpecified
            End Get
            Set
                Me.insertdateFieldSpecified = value
                Me.RaisePropertyChanged("insertdateSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property insertuser() As String
            Get
                Return Me.insertuserField
            End Get
            Set
                Me.insertuserField = value
                Me.RaisePropertyChanged("insertuser")
            End Set
        End Property

        ''' <summary>
        ''' Order 6 places plantid between insertuser and updatedate; reordering the Order values
        ''' changes the wire format.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property plantid() As Integer
            Get
                Return Me.plantidField
            End Get
            Set
                Me.plantidField = value
                Me.RaisePropertyChanged("plantid")
            End Set
        End Property

        ''' <summary>
        ''' Must be set to True together with plantid, or the plant id value is dropped from the
        ''' outgoing request.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property plantidSpecified() As Boolean
            Get
                Return Me.plantidFieldSpecified
            End Get
            Set
                Me.plantidFieldSpecified = value
                Me.RaisePropertyChanged("plantidSpecified")
            End Set
        End Property

        ''' <summary>
        ''' Same behavior as insertdate: the value is written only while updatedateSpecified is
        ''' True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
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

        ''' <summary>
        ''' Last element in the sequence (Order 8); it has no Specified flag because a Nothing
        ''' string already suppresses the element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property updateuser() As String
            Get
                Return Me.updateuserField
            End Get
            Set
                Me.updateuserField = value
                Me.RaisePropertyChanged("updateuser")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Protected, so a derived class can raise notifications for its own added properties with
        ''' the same event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Reply to a poiairsample request, with the same single-element shape as
    ''' drwplantcompanytypeCUDResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class poiairsampleCUDResponse
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Holds the reply's only payload; it remains Nothing until set by a caller or filled from
        ''' a matching element during deserialization.
        ''' </summary>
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
    ''' Request message for poiairsample records, with the same action-then-entity layout as
    ''' drwplantcompanytypeRequest.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class poiairsampleRequest
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Written before the poiairsample element because of its Order 0; no allowed values are
        ''' enforced in this class.
        ''' </summary>
        Private actionField As String

        Private poiairsampleField As poiairsample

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

        ''' <summary>
        ''' Holds a reference to the assigned object, so changes made later to that same object show
        ''' up in this request.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property poiairsample() As poiairsample
            Get
                Return Me.poiairsampleField
            End Get
            Set
                Me.poiairsampleField = value
                Me.RaisePropertyChanged("poiairsample")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' The notification carries only the property name; listeners must read the property again
        ''' to get the value.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

End Namespace
