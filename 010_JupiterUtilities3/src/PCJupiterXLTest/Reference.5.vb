Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace PCJupiterXLTest
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class watlevround
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' String members need no flag, because XmlSerializer leaves out an element whose reference
        ''' value is Nothing.
        ''' </summary>
        Private descriptionField As String
        
        ''' <summary>
        ''' enddate has no Specified companion, so it is always written. An unset value goes out as
        ''' Date.MinValue rather than being left out.
        ''' </summary>
        Private enddateField As Date
        
        Private guidField As String
        
        Private insertdateField As Date
        
        ''' <summary>
        ''' XmlSerializer writes insertdate only while this flag is True, and sets it to True on
        ''' reading when the element is present. A Date cannot be Nothing, so without this flag an
        ''' absent element and a default date would look the same.
        ''' </summary>
        Private insertdateFieldSpecified As Boolean
        
        Private insertuserField As String
        
        Private measuredbyField As String
        
        Private measuredforField As Integer
        
        ''' <summary>
        ''' measuredfor follows the same rule. With this flag False the element is not written, so a
        ''' real value of 0 must also set measuredforSpecified.
        ''' </summary>
        Private measuredforFieldSpecified As Boolean
        
        Private nameField As String
        
        ''' <summary>
        ''' startdate, like enddate, is always serialized and has no absent state.
        ''' </summary>
        Private startdateField As Date
        
        Private updatedateField As Date
        
        ''' <summary>
        ''' updatedate is written only while updatedateSpecified is True; setting the date alone
        ''' does not change that flag.
        ''' </summary>
        Private updatedateFieldSpecified As Boolean
        
        Private updateuserField As String
        
        Private watlevelroundnoField As Integer
        
        ''' <summary>
        ''' watlevelroundno is omitted while this flag is False. Reading an element sets the flag to
        ''' True, so a round read and sent back keeps its number.
        ''' </summary>
        Private watlevelroundnoFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property description() As String
            Get
                ' The Order values 0 to 11 fix the element sequence on the wire. Once any member
                ' has Order, XmlSerializer requires it on every serialized member, so a new
                ' element needs its own number. Unqualified form writes child elements without the
                ' namespace prefix.
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
                Me.RaisePropertyChanged("description")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property enddate() As Date
            Get
                Return Me.enddateField
            End Get
            Set
                Me.enddateField = value
                Me.RaisePropertyChanged("enddate")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property insertdate() As Date
            Get
                Return Me.insertdateField
            End Get
            Set
                ' Assigning a date here does not set insertdateSpecified. Callers must set both,
                ' or the date is left out of the XML.
                Me.insertdateField = value
                Me.RaisePropertyChanged("insertdate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property insertdateSpecified() As Boolean
            Get
                ' XmlIgnore keeps this flag out of the XML, yet setting it still raises
                ' PropertyChanged under its own name.
                Return Me.insertdateFieldSpecified
            End Get
            Set
                Me.insertdateFieldSpecified = value
                Me.RaisePropertyChanged("insertdateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property measuredby() As String
            Get
                Return Me.measuredbyField
            End Get
            Set
                Me.measuredbyField = value
                Me.RaisePropertyChanged("measuredby")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property measuredfor() As Integer
            Get
                Return Me.measuredforField
            End Get
            Set
                Me.measuredforField = value
                Me.RaisePropertyChanged("measuredfor")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property measuredforSpecified() As Boolean
            Get
                Return Me.measuredforFieldSpecified
            End Get
            Set
                Me.measuredforFieldSpecified = value
                Me.RaisePropertyChanged("measuredforSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
                Me.RaisePropertyChanged("name")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property startdate() As Date
            Get
                Return Me.startdateField
            End Get
            Set
                Me.startdateField = value
                Me.RaisePropertyChanged("startdate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>  _
        Public Property watlevelroundno() As Integer
            Get
                Return Me.watlevelroundnoField
            End Get
            Set
                Me.watlevelroundnoField = value
                Me.RaisePropertyChanged("watlevelroundno")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property watlevelroundnoSpecified() As Boolean
            Get
                Return Me.watlevelroundnoFieldSpecified
            End Get
            Set
                Me.watlevelroundnoFieldSpecified = value
                Me.RaisePropertyChanged("watlevelroundnoSpecified")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' This raises the event on every assignment, even when the value is unchanged. The string
        ''' passed in must match the property name exactly, because listeners such as data binding
        ''' compare by that name. Renaming a property without changing its string stops its updates.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so no Nothing check is needed.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Public Class pltchemsampleCUDResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' When totalResponse is Nothing, the element is left out on writing. A reply without it
        ''' deserializes to Nothing, so readers must check before using it.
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
    Public Class pltchemsampleRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The service reads action as a plain string. The class does not check it, so any value,
        ''' Nothing included, is sent as it stands.
        ''' </summary>
        Private actionField As String
        
        ''' <summary>
        ''' A request with pltchemsample left as Nothing is serialized without that element.
        ''' </summary>
        Private pltchemsampleField As pltchemsample
        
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
        Public Property pltchemsample() As pltchemsample
            Get
                Return Me.pltchemsampleField
            End Get
            Set
                Me.pltchemsampleField = value
                Me.RaisePropertyChanged("pltchemsample")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
