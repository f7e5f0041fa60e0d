' Defines the data classes for XML messages: request classes that pair an action string with a
' remark record, a lookup message carrying a plant number, and response classes that wrap a single
' responseAll value. An XmlSerializer maps each class to an element in one fixed namespace, and
' each property to a child element whose position comes from its Order value. Every property
' setter stores the value first and then raises PropertyChanged, so a bound UI or observer sees
' the new value when it reads the property inside the handler. For the Integer and Date members of
' the remark record, a separate Boolean Specified flag decides whether the element is written at
' all.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace PCJupiterXLProd
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class pltchemsampleremarkCUDResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the whole reply payload. It stays Nothing until a caller assigns it or the
        ''' serializer fills it from a matching child element.
        ''' </summary>
        Private totalResponseField As responseAll
        
        ''' <summary>
        ''' Unqualified form writes this child element without a namespace prefix, even though the
        ''' parent type is in the class namespace. Order 0 makes it the first child.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property totalResponse() As responseAll
            Get
                Return Me.totalResponseField
            End Get
            Set
                Me.totalResponseField = value
                ' This fires on every assignment, even when the new value equals the old one. A
                ' handler that writes this property back can therefore loop.
                Me.RaisePropertyChanged("totalResponse")
            End Set
        End Property
        
        ''' <summary>
        ''' In Visual Basic this event declaration also creates the hidden PropertyChangedEvent
        ''' delegate field that RaisePropertyChanged reads.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The delegate is copied to a local first. If another thread removes the last handler
            ' between the check and the call, the local copy is still not Nothing, so the call
            ' does not fail with a null reference.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' The sender is always this instance, and the argument is the property name as
                ' written in the setter. Listeners that filter by name must match that exact
                ' spelling, including case.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class pltchemsampleremarkRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The action text is sent as it is. Nothing in this class checks it or limits it to a set
        ''' of values, so its meaning is decided by the receiving side.
        ''' </summary>
        Private actionField As String
        
        Private pltchemsampleremarkField As pltchemsampleremark
        
        ''' <summary>
        ''' Order 0 puts the action element before the record element, so the two always appear in
        ''' this sequence in the XML.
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
        ''' The record is written as a nested element under the same unqualified rule. If it is
        ''' Nothing, the serializer leaves the element out rather than writing an empty one.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property pltchemsampleremark() As pltchemsampleremark
            Get
                Return Me.pltchemsampleremarkField
            End Get
            Set
                Me.pltchemsampleremarkField = value
                Me.RaisePropertyChanged("pltchemsampleremark")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class pltchemsampleremark
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The String members need no Specified flag. A Nothing string is simply left out when
        ''' serialized, while Integer and Date members can never be Nothing.
        ''' </summary>
        Private guidField As String
        
        Private guidPltchemsampleField As String
        
        ''' <summary>
        ''' A Date defaults to its minimum value, so without the paired flag an unset date could not
        ''' be told apart from a real one.
        ''' </summary>
        Private insertdateField As Date
        
        ''' <summary>
        ''' When this flag is False, the serializer leaves insertdate out of the XML, whatever the
        ''' date holds. When reading, the serializer sets it to True only if the element is present.
        ''' </summary>
        Private insertdateFieldSpecified As Boolean
        
        Private insertuserField As String
        
        Private remarkField As String
        
        Private remarkidField As Integer
        
        Private remarkidFieldSpecified As Boolean
        
        Private remarktypeField As String
        
        Private sampleidField As Integer
        
        Private sampleidFieldSpecified As Boolean
        
        Private updatedateField As Date
        
        Private updatedateFieldSpecified As Boolean
        
        Private updateuserField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property guid() As String
            Get
                Return Me.guidField
            End Get
            Set
                Me.guidField = value
                Me.RaisePropertyChanged("guid")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property guidPltchemsample() As String
            Get
                Return Me.guidPltchemsampleField
            End Get
            Set
                Me.guidPltchemsampleField = value
                Me.RaisePropertyChanged("guidPltchemsample")
            End Set
        End Property
        
        ''' <summary>
        ''' Setting this property does not set insertdateSpecified. A caller who wants the date sent
        ''' must also set that flag to True, or the element is dropped.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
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
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer still finds it by its
        ''' name, because the name is the property name plus "Specified".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property insertdateSpecified() As Boolean
            Get
                Return Me.insertdateFieldSpecified
            End Get
            Set
                ' Like the value setters, changing only the flag raises its own notification. An
                ' observer watching insertdate will not see that the date has started or stopped
                ' being sent.
                Me.insertdateFieldSpecified = value
                Me.RaisePropertyChanged("insertdateSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property insertuser() As String
            Get
                Return Me.insertuserField
            End Get
            Set
                Me.insertuserField = value
                Me.RaisePropertyChanged("insertuser")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property remark() As String
            Get
                Return Me.remarkField
            End Get
            Set
                Me.remarkField = value
                Me.RaisePropertyChanged("remark")
            End Set
        End Property
        
        ''' <summary>
        ''' An Integer defaults to 0 when unset. Whether that 0 is sent depends only on
        ''' remarkidSpecified, not on the value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property remarkid() As Integer
            Get
                Return Me.remarkidField
            End Get
            Set
                Me.remarkidField = value
                Me.RaisePropertyChanged("remarkid")
            End Set
        End Property
        
        ''' <summary>
        ''' Example: remarkid = 0 with this flag False writes no remarkid element. The same 0 with
        ''' the flag True writes an element containing 0.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property remarkidSpecified() As Boolean
            Get
                Return Me.remarkidFieldSpecified
            End Get
            Set
                Me.remarkidFieldSpecified = value
                Me.RaisePropertyChanged("remarkidSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 6 places remarktype between remarkid and sampleid. Element order must follow these
        ''' Order values for reading to work, because the sequence is enforced.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property remarktype() As String
            Get
                Return Me.remarktypeField
            End Get
            Set
                Me.remarktypeField = value
                Me.RaisePropertyChanged("remarktype")
            End Set
        End Property
        
        ''' <summary>
        ''' sampleid follows the same rule as remarkid. Assigning a number without setting
        ''' sampleidSpecified to True leaves it out of the request.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property sampleid() As Integer
            Get
                Return Me.sampleidField
            End Get
            Set
                Me.sampleidField = value
                Me.RaisePropertyChanged("sampleid")
            End Set
        End Property
        
        ''' <summary>
        ''' When a message is read, this flag shows whether the sender included sampleid. It lets
        ''' the caller tell a missing element from an explicit 0.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleidSpecified() As Boolean
            Get
                Return Me.sampleidFieldSpecified
            End Get
            Set
                Me.sampleidFieldSpecified = value
                Me.RaisePropertyChanged("sampleidSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' updatedate pairs with updatedateSpecified in the same way as insertdate. The two dates
        ''' are flagged separately, so one can be sent without the other.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property updatedate() As Date
            Get
                Return Me.updatedateField
            End Get
            Set
                Me.updatedateField = value
                Me.RaisePropertyChanged("updatedate")
            End Set
        End Property
        
        ''' <summary>
        ''' After a record is read, check this flag before trusting updatedate. If it is False, the
        ''' property holds the Date default and not a value from the message.
        ''' </summary>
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
        ''' Order 9 makes updateuser the last child element of the record.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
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
        ''' Each class here declares its own copy of this helper and of the event. A change to how
        ''' notifications are raised must be repeated in every class.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class getSingleDRWPlantResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The field name ends in 1 because the matching property cannot share its class's name.
        ''' The XML element name is set on the property instead.
        ''' </summary>
        Private getSingleDRWPlantResponse1Field As responseAll
        
        ''' <summary>
        ''' The first argument of the attribute sets the element name back to
        ''' getSingleDRWPlantResponse. The property is named getSingleDRWPlantResponse1 in code, but
        ''' the element in the XML keeps the original name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("getSingleDRWPlantResponse", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property getSingleDRWPlantResponse1() As responseAll
            Get
                Return Me.getSingleDRWPlantResponse1Field
            End Get
            Set
                Me.getSingleDRWPlantResponse1Field = value
                ' The notification uses the code name getSingleDRWPlantResponse1, not the XML
                ' element name. Listeners must filter on that name.
                Me.RaisePropertyChanged("getSingleDRWPlantResponse1")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class getSingleDRWPlant
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' plantID has no Specified flag, so it is always written. An instance whose plantID was
        ''' never assigned sends 0.
        ''' </summary>
        Private plantIDField As Integer
        
        ''' <summary>
        ''' As the only member, plantID at Order 0 is the whole content of this lookup message.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property plantID() As Integer
            Get
                Return Me.plantIDField
            End Get
            Set
                Me.plantIDField = value
                Me.RaisePropertyChanged("plantID")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class poiwatersampleremarkCUDResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This has the same shape as the totalResponse field of pltchemsampleremarkCUDResponse.
        ''' Code that reads one kind of reply can read the other through totalResponse.
        ''' </summary>
        Private totalResponseField As responseAll
        
        ''' <summary>
        ''' This uses the same element name and position as the other CUD response, so only the
        ''' outer type tells the two replies apart.
        ''' </summary>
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
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class poiwatersampleremarkRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' As with the plant-chemistry request, the action text is passed on without any check in
        ''' this class.
        ''' </summary>
        Private actionField As String
        
        ''' <summary>
        ''' The nested record type is declared elsewhere in the PCJupiterXLProd namespace. This
        ''' class only holds a reference to it and raises a notification when that reference is
        ''' replaced.
        ''' </summary>
        Private poiwatersampleremarkField As poiwatersampleremark
        
        ''' <summary>
        ''' Order 0 keeps action ahead of the record element, matching the layout of
        ''' pltchemsampleremarkRequest.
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
        ''' Changing a member inside the nested record raises that record's own event, if it has
        ''' one, and not this class's event. This class reports only when the whole record reference
        ''' is replaced.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property poiwatersampleremark() As poiwatersampleremark
            Get
                Return Me.poiwatersampleremarkField
            End Get
            Set
                Me.poiwatersampleremarkField = value
                Me.RaisePropertyChanged("poiwatersampleremark")
            End Set
        End Property
        
        ''' <summary>
        ''' Partial lets other declarations add members to this class. This event and helper would
        ''' be shared by any such added code.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' The helper is Protected, so a derived class can raise notifications for properties it
        ''' adds. It behaves the same as the copies in the other classes in this namespace.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
