' Defines the XML-serializable record and message types for a SOAP write service. Every type is
' bound by XmlTypeAttribute to the same target namespace, so XmlSerializer and a WCF client can
' map them to and from the wire. The request classes insertWRRCatchmentPw and
' insertDRWPlantIntakePw each wrap one record. Each matching Response class wraps a return object
' that holds an elmErr array and one numeric id. Every property setter stores its value and then
' raises PropertyChanged with the member's XML name. Optional value-type elements are controlled
' by companion Specified flags, which callers must set together with the value.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace JupiterWrite12

    ''' <summary>
    ''' These attributes repeat on every class below. Serializable lets formatters copy all private
    ''' fields, including the Specified flags. DebuggerStepThrough makes the debugger skip the
    ''' trivial accessors. XmlType gives no TypeName, so the XML type name is the class name itself,
    ''' and renaming a class changes what the serializer expects. This class draws
    ''' RaisePropertyChanged from outside its own body, because it does not declare that member. The
    ''' other classes in this namespace each declare their own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>
    Public Class wrrWatCourDrain
        Inherits pcJupiterTable

        ''' <summary>
        ''' The properties carry Order values 0 to 11, which fix the element sequence on the wire.
        ''' Once any member uses Order, XmlSerializer requires every serialized member to have one,
        ''' so a new element needs its own number. The XmlIgnore Specified properties do not need
        ''' one.
        ''' </summary>
        Private areaField As Single

        ''' <summary>
        ''' Each FieldSpecified flag pairs with the value-type field just above it. XmlSerializer
        ''' reads the public Specified property to decide whether to write the element. On reading,
        ''' it sets that property to True when the element is present. The flags start False, so a
        ''' freshly built record sends none of its optional numbers or dates.
        ''' </summary>
        Private areaFieldSpecified As Boolean

        ''' <summary>
        ''' An unassigned Integer holds 0. With drainageareaidSpecified False, the element is
        ''' omitted rather than sent as 0, so 0 never has to double as "no value".
        ''' </summary>
        Private drainageareaidField As Integer

        Private drainageareaidFieldSpecified As Boolean

        Private groundwaterformationField As Single

        Private groundwaterformationFieldSpecified As Boolean

        ''' <summary>
        ''' No DataType is given, so Date values are written in the default xs:dateTime form. A Date
        ''' that was never assigned holds Date.MinValue, and it is sent as that value if
        ''' insertdateSpecified is set to True without a real date.
        ''' </summary>
        Private insertdateField As Date

        Private insertdateFieldSpecified As Boolean

        ''' <summary>
        ''' String fields have no Specified companion. A string left as Nothing is omitted entirely,
        ''' because IsNullable is not set on its element. An empty string is still written, as an
        ''' empty element.
        ''' </summary>
        Private insertuserField As String

        Private medianminField As Single

        Private medianminFieldSpecified As Boolean

        Private nameField As String

        ''' <summary>
        ''' This field backs the property [object]. The brackets only escape the VB keyword. The XML
        ''' element is named plain object, because the attribute names no element and so the member
        ''' name is used.
        ''' </summary>
        Private objectField As Integer

        Private objectFieldSpecified As Boolean

        Private precipitationareaField As String

        Private supdrainageareaidField As Integer

        Private supdrainageareaidFieldSpecified As Boolean

        Private updatedateField As Date

        Private updatedateFieldSpecified As Boolean

        Private updateuserField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property area() As Single
            Get
                Return Me.areaField
            End Get
            Set(ByVal value As Single)
                ' Assigning area leaves areaSpecified unchanged. For example, setting area to 12.5
                ' while areaSpecified stays False still sends no area element.
                Me.areaField = value
                ' The event fires on every assignment, even when the new value equals the stored
                ' one. During deserialization it also fires once for each element read.
                Me.RaisePropertyChanged("area")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property areaSpecified() As Boolean
            Get
                ' XmlSerializer calls this getter while writing to decide whether the area element
                ' is emitted. XmlIgnore keeps the flag itself from appearing as an element.
                Return Me.areaFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                ' The deserializer calls this setter with True when an area element arrives. After
                ' reading, False therefore means the element was absent, not that it held 0.
                Me.areaFieldSpecified = value
                Me.RaisePropertyChanged("areaSpecified")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
        Public Property drainageareaid() As Integer
            Get
                Return Me.drainageareaidField
            End Get
            Set(ByVal value As Integer)
                Me.drainageareaidField = value
                Me.RaisePropertyChanged("drainageareaid")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property drainageareaidSpecified() As Boolean
            Get
                Return Me.drainageareaidFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.drainageareaidFieldSpecified = value
                Me.RaisePropertyChanged("drainageareaidSpecified")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>
        Public Property groundwaterformation() As Single
            Get
                Return Me.groundwaterformationField
            End Get
            Set(ByVal value As Single)
                ' groundwaterformation is a Single, written as xs:float. It follows the same
                ' pattern as area: it is sent only when groundwaterformationSpecified is True.
                Me.groundwaterformationField = value
                Me.RaisePropertyChanged("groundwaterformation")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property groundwaterformationSpecified() As Boolean
            Get
                Return Me.groundwaterformationFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.groundwaterformationFieldSpecified = value
                Me.RaisePropertyChanged("groundwaterformationSpecified")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>
        Public Property insertdate() As Date
            Get
                Return Me.insertdateField
            End Get
            Set(ByVal value As Date)
                Me.insertdateField = value
                Me.RaisePropertyChanged("insertdate")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property insertdateSpecified() As Boolean
            Get
                Return Me.insertdateFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                ' The reader sets this flag to True when an insertdate element arrives. Setting it
                ' False before re-sending a record drops the date from the outgoing XML.
                Me.insertdateFieldSpecified = value
                Me.RaisePropertyChanged("insertdateSpecified")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>
        Public Property insertuser() As String
            Get
                Return Me.insertuserField
            End Get
            Set(ByVal value As String)
                ' insertuser has no Specified flag. Its presence on the wire depends only on
                ' whether the string is Nothing.
                Me.insertuserField = value
                Me.RaisePropertyChanged("insertuser")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>
        Public Property medianmin() As Single
            Get
                Return Me.medianminField
            End Get
            Set(ByVal value As Single)
                ' medianmin is another optional Single. Assigning it does not set
                ' medianminSpecified, so both must be assigned for the value to be written.
                Me.medianminField = value
                Me.RaisePropertyChanged("medianmin")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property medianminSpecified() As Boolean
            Get
                Return Me.medianminFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.medianminFieldSpecified = value
                Me.RaisePropertyChanged("medianminSpecified")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set(ByVal value As String)
                Me.nameField = value
                Me.RaisePropertyChanged("name")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>
        Public Property [object]() As Integer
            Get
                Return Me.objectField
            End Get
            Set(ByVal value As Integer)
                ' The event name passed here is "object", without brackets. This is the same
                ' string NameOf([object]) yields and matches the XML element name.
                Me.objectField = value
                Me.RaisePropertyChanged("object")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property objectSpecified() As Boolean
            Get
                Return Me.objectFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.objectFieldSpecified = value
                Me.RaisePropertyChanged("objectSpecified")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>
        Public Property precipitationarea() As String
            Get
                Return Me.precipitationareaField
            End Get
            Set(ByVal value As String)
                ' precipitationarea is a String rather than a number. Like the other strings, it
                ' is omitted only when Nothing.
                Me.precipitationareaField = value
                Me.RaisePropertyChanged("precipitationarea")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>
        Public Property supdrainageareaid() As Integer
            Get
                Return Me.supdrainageareaidField
            End Get
            Set(ByVal value As Integer)
                ' supdrainageareaid is guarded by supdrainageareaidSpecified like the other
                ' optional integers. It keeps Order 9 between precipitationarea and updatedate.
                Me.supdrainageareaidField = value
                Me.RaisePropertyChanged("supdrainageareaid")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property supdrainageareaidSpecified() As Boolean
            Get
                Return Me.supdrainageareaidFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.supdrainageareaidFieldSpecified = value
                Me.RaisePropertyChanged("supdrainageareaidSpecified")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>
        Public Property updatedate() As Date
            Get
                Return Me.updatedateField
            End Get
            Set(ByVal value As Date)
                ' updatedate is optional through updatedateSpecified in the same way as
                ' insertdate. Its Order of 10 places it after supdrainageareaid in the element
                ' sequence.
                Me.updatedateField = value
                Me.RaisePropertyChanged("updatedate")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property updatedateSpecified() As Boolean
            Get
                Return Me.updatedateFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.updatedateFieldSpecified = value
                Me.RaisePropertyChanged("updatedateSpecified")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>
        Public Property updateuser() As String
            Get
                Return Me.updateuserField
            End Get
            Set(ByVal value As String)
                ' updateuser is the last element, with Order 11. Any member added after it needs
                ' Order 12 or higher to keep the sequence valid.
                Me.updateuserField = value
                Me.RaisePropertyChanged("updateuser")
            End Set
        End Property

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>
    Public Class insertWRRCatchmentPwResponse
        Inherits Object

        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' This field holds the single child element named return. If a response lacks that
        ''' element, the field stays Nothing, so callers must check it before reading elmErr or
        ''' plantcatchmentid through it.
        ''' </summary>
        Private returnField As newWrrCatchmentRet

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property [return]() As newWrrCatchmentRet
            Get
                Return Me.returnField
            End Get
            Set(ByVal value As newWrrCatchmentRet)
                Me.returnField = value
                Me.RaisePropertyChanged("return")
            End Set
        End Property

        ''' <summary>
        ''' This class inherits Object directly, so it declares its own PropertyChanged event. When
        ''' nothing is subscribed, RaiseEvent does nothing.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The event is raised with this object as sender and with the XML member name passed
            ' in by each setter.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>
    Public Class newWrrCatchmentRet
        Inherits Object

        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' XmlElementAttribute is applied to the array itself, so there is no wrapper element. Each
        ''' item becomes its own repeated elmErr element in document order. Because IsNullable is
        ''' True, an item that is Nothing is written as an elmErr element marked xsi:nil. An array
        ''' that is Nothing produces no elmErr elements at all.
        ''' </summary>
        Private elmErrField() As elementError

        Private plantcatchmentidField As Integer

        ''' <summary>
        ''' Deserialization sets this flag only when a plantcatchmentid element arrives. When it
        ''' stays False, the plantcatchmentid value is just the Integer default of 0 and should not
        ''' be treated as a real id.
        ''' </summary>
        Private plantcatchmentidFieldSpecified As Boolean

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("elmErr", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=0)>
        Public Property elmErr() As elementError()
            Get
                ' The getter hands out the stored array itself. Replacing or editing its items in
                ' place changes this object without raising PropertyChanged; only assigning a new
                ' array through the setter raises it.
                Return Me.elmErrField
            End Get
            Set(ByVal value As elementError())
                Me.elmErrField = value
                Me.RaisePropertyChanged("elmErr")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
        Public Property plantcatchmentid() As Integer
            Get
                Return Me.plantcatchmentidField
            End Get
            Set(ByVal value As Integer)
                ' plantcatchmentid has Order 1, so it follows all elmErr elements in the XML.
                Me.plantcatchmentidField = value
                Me.RaisePropertyChanged("plantcatchmentid")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property plantcatchmentidSpecified() As Boolean
            Get
                Return Me.plantcatchmentidFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.plantcatchmentidFieldSpecified = value
                Me.RaisePropertyChanged("plantcatchmentidSpecified")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>
    Public Class insertWRRCatchmentPw
        Inherits Object

        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The request carries exactly one wrrCatchment element. If this field is left Nothing,
        ''' that element is omitted and the request body contains only the empty wrapper.
        ''' </summary>
        Private wrrCatchmentField As wrrCatchment

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property wrrCatchment() As wrrCatchment
            Get
                Return Me.wrrCatchmentField
            End Get
            Set(ByVal value As wrrCatchment)
                Me.wrrCatchmentField = value
                Me.RaisePropertyChanged("wrrCatchment")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>
    Public Class deleteGRWChemAnalysisPw
        Inherits Object

        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' None of these three Integers has a Specified companion, so each is always written. A
        ''' value that was never assigned goes out as 0 rather than being left out, and all three
        ''' must be set before the request is sent.
        ''' </summary>
        Private sampleidField As Integer

        Private compoundnoField As Integer

        ''' <summary>
        ''' The three values are written in Order 0, 1, 2 as sampleid, compoundno, analysisno, and
        ''' together they make up the whole request body.
        ''' </summary>
        Private analysisnoField As Integer

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property sampleid() As Integer
            Get
                Return Me.sampleidField
            End Get
            Set(ByVal value As Integer)
                Me.sampleidField = value
                Me.RaisePropertyChanged("sampleid")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
        Public Property compoundno() As Integer
            Get
                Return Me.compoundnoField
            End Get
            Set(ByVal value As Integer)
                Me.compoundnoField = value
                Me.RaisePropertyChanged("compoundno")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>
        Public Property analysisno() As Integer
            Get
                Return Me.analysisnoField
            End Get
            Set(ByVal value As Integer)
                Me.analysisnoField = value
                Me.RaisePropertyChanged("analysisno")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' This class declares its own event and raiser because it inherits Object directly,
            ' like the other request and response classes here.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>
    Public Class insertDRWPlantIntakePwResponse
        Inherits Object

        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' This response has the same shape as insertWRRCatchmentPwResponse, with its return
        ''' element typed as newDrwPlantIntakeRet. It is likewise Nothing when the response has no
        ''' return element.
        ''' </summary>
        Private returnField As newDrwPlantIntakeRet

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property [return]() As newDrwPlantIntakeRet
            Get
                Return Me.returnField
            End Get
            Set(ByVal value As newDrwPlantIntakeRet)
                Me.returnField = value
                Me.RaisePropertyChanged("return")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>
    Public Class newDrwPlantIntakeRet
        Inherits Object

        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' This array uses the same flattened, nillable elmErr layout as in newWrrCatchmentRet:
        ''' repeated elmErr elements with no wrapper, and nil entries for items that are Nothing.
        ''' </summary>
        Private elmErrField() As elementError

        Private intakeplantidField As Integer

        ''' <summary>
        ''' This flag is True only when the response actually contained an intakeplantid element.
        ''' Check it before trusting the intakeplantid value, because 0 is also the default when the
        ''' element is absent.
        ''' </summary>
        Private intakeplantidFieldSpecified As Boolean

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("elmErr", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=0)>
        Public Property elmErr() As elementError()
            Get
                Return Me.elmErrField
            End Get
            Set(ByVal value As elementError())
                Me.elmErrField = value
                Me.RaisePropertyChanged("elmErr")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
        Public Property intakeplantid() As Integer
            Get
                Return Me.intakeplantidField
            End Get
            Set(ByVal value As Integer)
                ' intakeplantid has Order 1, so it is read after every elmErr element.
                Me.intakeplantidField = value
                Me.RaisePropertyChanged("intakeplantid")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property intakeplantidSpecified() As Boolean
            Get
                Return Me.intakeplantidFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.intakeplantidFieldSpecified = value
                Me.RaisePropertyChanged("intakeplantidSpecified")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub

    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>
    Public Class insertDRWPlantIntakePw
        Inherits Object

        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' This field holds the single drwPlantIntake record sent by the request. When it is
        ''' Nothing, the element is omitted from the request.
        ''' </summary>
        Private drwPlantIntakeField As drwPlantIntake

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property drwPlantIntake() As drwPlantIntake
            Get
                Return Me.drwPlantIntakeField
            End Get
            Set(ByVal value As drwPlantIntake)
                Me.drwPlantIntakeField = value
                Me.RaisePropertyChanged("drwPlantIntake")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Every setter in this class raises the event with its XML member name, so subscribers
            ' can match it against the element names.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub

    End Class

End Namespace
