' Defines XML-serializable data objects exchanged with a web service: request types carrying a
' borehole number, a plant id, or an action plus a pumping record; response types that each wrap
' one responseAll object; and a remark record with audit fields. Each class keeps its data in
' private fields exposed through properties whose XmlElementAttribute Order values fix the child
' element sequence, with unqualified child names under the type's XML namespace. Every setter
' stores the value and then calls that class's own RaisePropertyChanged, so bound listeners see
' each assignment. Integer and Date properties paired with a Specified flag are written only when
' the flag is True, while unpaired ones are always written.
Option Strict On
Option Explicit On


Namespace PCJupiterXLProd
    
    ''' <summary>
    ''' Holds one remark row: identifiers, remark text and type, and insert and update audit data.
    ''' Four value-type members (insertdate, remarkid, sampleid, updatedate) have Specified
    ''' companions because Date and Integer cannot be Nothing, so XmlSerializer needs a separate
    ''' flag to tell an absent element from a default value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class poisoilsampleremark
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private guidField As String
        
        Private guidPoisoilsampleField As String
        
        Private insertdateField As Date
        
        ''' <summary>
        ''' Starts False, so a new instance leaves insertdate out of the XML until a caller sets
        ''' insertdateSpecified; assigning insertdate does not change this flag.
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
        
        ''' <summary>
        ''' Order:=0 makes guid the first child element. Every member of the class carries an Order
        ''' value, which XmlSerializer demands once any member uses one. When guidField is Nothing
        ''' the element is left out rather than written empty.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property guid() As String
            Get
                Return Me.guidField
            End Get
            Set
                Me.guidField = value
                ' Raised after the field is written so handlers read the new value; there is no
                ' equality check, so assigning the same value again still notifies.
                Me.RaisePropertyChanged("guid")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property guidPoisoilsample() As String
            Get
                Return Me.guidPoisoilsampleField
            End Get
            Set
                Me.guidPoisoilsampleField = value
                Me.RaisePropertyChanged("guidPoisoilsample")
            End Set
        End Property
        
        ''' <summary>
        ''' If insertdateSpecified is False this element is skipped on write, whatever the date
        ''' holds. On read, the serializer sets the flag True only when the element was present, so
        ''' an absent element leaves the default Date value in place.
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
        ''' XmlIgnore keeps the flag itself from becoming an element; XmlSerializer pairs it with
        ''' insertdate through the propertyName plus "Specified" naming pattern.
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
        ''' Example: remarkid = 0 with remarkidSpecified False produces no remarkid element, while
        ''' the same value with the flag True writes an element containing 0.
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
        ''' Must be set True alongside remarkid for the id to reach the XML; the setter notifies
        ''' listeners but does not touch remarkid.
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
        ''' Same Specified rule as remarkid: the value is written only when sampleidSpecified is
        ''' True, so a sample id of 0 can still be sent deliberately.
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
        ''' Set by the serializer on read when a sampleid element was present, letting callers tell
        ''' a missing id from an id of 0.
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
        ''' Order:=8 places updatedate after sampleid and before updateuser; it is skipped on write
        ''' unless updatedateSpecified is True.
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
        ''' Paired with updatedate by name; starts False like the other Specified flags.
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
        ''' Order:=9 makes updateuser the last child element; a Nothing value is omitted.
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
        
        ''' <summary>
        ''' Declaring the event creates a hidden delegate field named PropertyChangedEvent, which
        ''' RaisePropertyChanged reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate to a local first means a handler removed on another thread
            ' between the check and the call cannot leave Nothing to invoke.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Sends the .NET property name, which can differ from the XML element name, as in
                ' getDRWPlantCompanyTypeResponse1.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Response for the single-borehole call: one responseAll child named getBoreholeResponse,
    ''' whose contents are defined by responseAll.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class getSingleBoreholeResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private getBoreholeResponseField As responseAll
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property getBoreholeResponse() As responseAll
            Get
                Return Me.getBoreholeResponseField
            End Get
            Set
                Me.getBoreholeResponseField = value
                ' Replacing the whole responseAll object notifies here, but changes made inside
                ' that object raise only its own events, if any.
                Me.RaisePropertyChanged("getBoreholeResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same local-copy pattern as the other classes, so the null check and the invoke use
            ' one delegate value.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Request payload for the single-borehole call, holding just the borehole number as a string
    ''' element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class getSingleBorehole
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private boreholenoField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeno() As String
            Get
                Return Me.boreholenoField
            End Get
            Set
                Me.boreholenoField = value
                Me.RaisePropertyChanged("boreholeno")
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
    
    ''' <summary>
    ''' Response wrapper whose single responseAll child keeps the same element name as the class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class getDRWPlantCompanyTypeResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private getDRWPlantCompanyTypeResponse1Field As responseAll
        
        ''' <summary>
        ''' A VB member cannot share its enclosing class's name, so the property carries a 1 suffix
        ''' and the attribute's element name restores getDRWPlantCompanyTypeResponse in the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("getDRWPlantCompanyTypeResponse", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified,  _
            Order:=0)>  _
        Public Property getDRWPlantCompanyTypeResponse1() As responseAll
            Get
                Return Me.getDRWPlantCompanyTypeResponse1Field
            End Get
            Set
                Me.getDRWPlantCompanyTypeResponse1Field = value
                Me.RaisePropertyChanged("getDRWPlantCompanyTypeResponse1")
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
    
    ''' <summary>
    ''' Request payload carrying one integer plant identifier.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class getDRWPlantCompanyType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private plantIDField As Integer
        
        ''' <summary>
        ''' plantID has no Specified companion, so it is always written; an instance whose plantID
        ''' was never set sends 0.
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
    
    ''' <summary>
    ''' Response wrapper that returns one responseAll object under the totalResponse element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class pumpingCUDResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private totalResponseField As responseAll
        
        ''' <summary>
        ''' Order:=0 is the only child position, since totalResponse is the class's single element.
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
    
    ''' <summary>
    ''' Request pairing an action string with a pumping record; both are reference types, so either
    ''' may be Nothing and is then omitted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class pumpingRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private actionField As String
        
        Private pumpingField As pumping
        
        ''' <summary>
        ''' Order:=0 writes action ahead of the pumping element; its accepted values are not checked
        ''' here.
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
        ''' Order:=1 serializes the pumping record after action, with the record's own members
        ''' nested inside this element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property pumping() As pumping
            Get
                Return Me.pumpingField
            End Get
            Set
                Me.pumpingField = value
                ' Notifies on assignment of the whole pumping object only; edits to its members
                ' after assignment do not pass through this setter.
                Me.RaisePropertyChanged("pumping")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Reads the event's backing field once so that a concurrent unsubscribe cannot turn
            ' the delegate into Nothing between the test and the call.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
