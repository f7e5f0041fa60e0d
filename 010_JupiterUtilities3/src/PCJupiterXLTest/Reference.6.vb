Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace PCJupiterXLTest
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class userPriviledges
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' The name passed must match the property name exactly, because binding listeners match on
        ''' this string. With no subscribers RaiseEvent does nothing, so no null check is needed.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class wrrexportCUDResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the overall result of a wrrexport action. If the reply has no totalResponse
        ''' element this stays Nothing, so check it before reading its members.
        ''' </summary>
        Private totalResponseField As responseAll
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class wrrexportRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The action is written before the record (Order 0, then 1). Child elements are
        ''' unqualified: only the type sits in the service namespace, not the element names. The
        ''' action text is passed as given, with no check on its value here.
        ''' </summary>
        Private actionField As String
        
        ''' <summary>
        ''' Left as Nothing, the wrrexport element is omitted from the request.
        ''' </summary>
        Private wrrexportField As wrrexport
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property wrrexport() As wrrexport
            Get
                Return Me.wrrexportField
            End Get
            Set
                ' Replacing the record raises "wrrexport" on the request only. Edits to fields
                ' inside the record notify the record's own listeners.
                Me.wrrexportField = value
                Me.RaisePropertyChanged("wrrexport")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class wrrexport
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Elements go on the wire in Order 0 to 13. A new or moved property needs an Order that
        ''' fits this sequence, because XmlSerializer rejects a type where only some serialized
        ''' members carry Order.
        ''' </summary>
        Private amountField As Integer
        
        ''' <summary>
        ''' amountSpecified decides whether amount is written. While it is False, XmlSerializer
        ''' omits the element, so setting amount to 500 alone sends nothing. After reading, False
        ''' means the element was absent and amount holds 0 rather than a received value.
        ''' </summary>
        Private amountFieldSpecified As Boolean
        
        Private eiplantidField As Integer
        
        ''' <summary>
        ''' eiplantid, expid and plantid are paired with flags the same way as amount. Each is sent
        ''' only when its Specified flag is True.
        ''' </summary>
        Private eiplantidFieldSpecified As Boolean
        
        Private expidField As Integer
        
        Private expidFieldSpecified As Boolean
        
        ''' <summary>
        ''' String fields have no flag. A value of Nothing is left out of the XML.
        ''' </summary>
        Private guidField As String
        
        Private guidDrwplantField As String
        
        Private guidDrwplantEiField As String
        
        Private ieField As String
        
        Private insertdateField As Date
        
        ''' <summary>
        ''' insertdate and updatedate follow the same flag rule. An unset Date is 0001-01-01, so the
        ''' flag is what tells a real date from none.
        ''' </summary>
        Private insertdateFieldSpecified As Boolean
        
        Private insertuserField As String
        
        Private plantidField As Integer
        
        Private plantidFieldSpecified As Boolean
        
        Private remarkField As String
        
        Private updatedateField As Date
        
        Private updatedateFieldSpecified As Boolean
        
        Private updateuserField As String
        
        ''' <summary>
        ''' year has no Specified partner, so it is always written. Left unset, it goes out as
        ''' 0001-01-01T00:00:00. It is a full Date, so a whole timestamp is sent, not just a year
        ''' number.
        ''' </summary>
        Private yearField As Date
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property amount() As Integer
            Get
                Return Me.amountField
            End Get
            Set
                ' The setter does not compare with the old value, so every assignment raises
                ' PropertyChanged, even an unchanged one. It also never touches amountSpecified;
                ' set that separately.
                Me.amountField = value
                Me.RaisePropertyChanged("amount")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property amountSpecified() As Boolean
            Get
                Return Me.amountFieldSpecified
            End Get
            Set
                ' Changing the flag raises its own notification under "amountSpecified", separate
                ' from the one for amount.
                Me.amountFieldSpecified = value
                Me.RaisePropertyChanged("amountSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property eiplantid() As Integer
            Get
                Return Me.eiplantidField
            End Get
            Set
                ' As with amount, assigning here leaves eiplantidSpecified unchanged, so the value
                ' is not sent until that flag is set.
                Me.eiplantidField = value
                Me.RaisePropertyChanged("eiplantid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property eiplantidSpecified() As Boolean
            Get
                Return Me.eiplantidFieldSpecified
            End Get
            Set
                Me.eiplantidFieldSpecified = value
                Me.RaisePropertyChanged("eiplantidSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property expid() As Integer
            Get
                Return Me.expidField
            End Get
            Set
                Me.expidField = value
                Me.RaisePropertyChanged("expid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property expidSpecified() As Boolean
            Get
                Return Me.expidFieldSpecified
            End Get
            Set
                Me.expidFieldSpecified = value
                Me.RaisePropertyChanged("expidSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property guid() As String
            Get
                Return Me.guidField
            End Get
            Set
                Me.guidField = value
                Me.RaisePropertyChanged("guid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property guidDrwplant() As String
            Get
                Return Me.guidDrwplantField
            End Get
            Set
                Me.guidDrwplantField = value
                Me.RaisePropertyChanged("guidDrwplant")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property guidDrwplantEi() As String
            Get
                Return Me.guidDrwplantEiField
            End Get
            Set
                Me.guidDrwplantEiField = value
                Me.RaisePropertyChanged("guidDrwplantEi")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property ie() As String
            Get
                Return Me.ieField
            End Get
            Set
                Me.ieField = value
                Me.RaisePropertyChanged("ie")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property insertdate() As Date
            Get
                Return Me.insertdateField
            End Get
            Set
                ' Assigning a date does not set insertdateSpecified. Without the flag the date
                ' stays off the wire.
                Me.insertdateField = value
                Me.RaisePropertyChanged("insertdate")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property insertuser() As String
            Get
                Return Me.insertuserField
            End Get
            Set
                Me.insertuserField = value
                Me.RaisePropertyChanged("insertuser")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property plantid() As Integer
            Get
                Return Me.plantidField
            End Get
            Set
                Me.plantidField = value
                Me.RaisePropertyChanged("plantid")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property remark() As String
            Get
                Return Me.remarkField
            End Get
            Set
                Me.remarkField = value
                Me.RaisePropertyChanged("remark")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>  _
        Public Property updatedate() As Date
            Get
                Return Me.updatedateField
            End Get
            Set
                Me.updatedateField = value
                Me.RaisePropertyChanged("updatedate")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>  _
        Public Property updateuser() As String
            Get
                Return Me.updateuserField
            End Get
            Set
                Me.updateuserField = value
                Me.RaisePropertyChanged("updateuser")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=13)>  _
        Public Property year() As Date
            Get
                Return Me.yearField
            End Get
            Set
                Me.yearField = value
                Me.RaisePropertyChanged("year")
            End Set
        End Property
        
        ''' <summary>
        ''' One event per instance. Listeners attached to a request are not carried to a record
        ''' object assigned into it.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class poisoilsampleCUDResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the overall result of a poisoilsample action. It stays Nothing when the reply has
        ''' no totalResponse element.
        ''' </summary>
        Private totalResponseField As responseAll
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class poisoilsampleRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' As in wrrexportRequest, the action is written first, then the record, and the text is
        ''' passed unchecked.
        ''' </summary>
        Private actionField As String
        
        ''' <summary>
        ''' Left as Nothing, the poisoilsample element is omitted from the request.
        ''' </summary>
        Private poisoilsampleField As poisoilsample
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property poisoilsample() As poisoilsample
            Get
                Return Me.poisoilsampleField
            End Get
            Set
                ' Replacing the record raises "poisoilsample" on the request only. Later edits
                ' inside the record raise events on the record, not here.
                Me.poisoilsampleField = value
                Me.RaisePropertyChanged("poisoilsample")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
