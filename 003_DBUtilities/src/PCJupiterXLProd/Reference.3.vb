' Holds three XML-serializable data classes: drwplant, a record of forty-two ordered child
' elements; drilmethCUDResponse, which wraps one responseAll value; and drilmethRequest, which
' pairs an action string with a drilmeth value. XmlSerializer reads and writes each public
' property as a child element, in the sequence set by its Order number. Every setter, whether user
' code or the serializer calls it, reports the change through the class's own RaisePropertyChanged
' helper and PropertyChanged event. Each Integer, Decimal and Date member of drwplant has a paired
' ...Specified flag that decides whether its element is written, so callers must set both. Option
' Strict Off allows implicit narrowing conversions in this file.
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
    Partial Public Class drwplant
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing value for active. It starts at 0 and is written to XML only while
        ''' activeFieldSpecified is True, so a stored 0 and an absent element can be told apart.
        ''' </summary>
        Private activeField As Integer
        
        ''' <summary>
        ''' Starts False, so a freshly constructed drwplant emits no active element until a caller
        ''' or the deserializer sets the flag.
        ''' </summary>
        Private activeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Integer backing value. Like every value-type field here, it is paired with a flag below
        ''' it, and the value alone never decides whether its element appears.
        ''' </summary>
        Private administratoridField As Integer
        
        ''' <summary>
        ''' Set to True by the serializer when an administratorid element is present in incoming
        ''' XML. It stays False when the element is missing, and administratorid then keeps its
        ''' default of 0.
        ''' </summary>
        Private administratoridFieldSpecified As Boolean
        
        ''' <summary>
        ''' Decimal backing value with a default of 0D. XmlSerializer writes it with invariant
        ''' formatting, so 12.5 is sent as "12.5" whatever the current thread culture is.
        ''' </summary>
        Private areahaField As Decimal
        
        Private areahaFieldSpecified As Boolean
        
        ''' <summary>
        ''' Decimal value whose element appears only while conversionfactorFieldSpecified is True. A
        ''' factor of 0 with the flag False is sent as no element at all.
        ''' </summary>
        Private conversionfactorField As Decimal
        
        Private conversionfactorFieldSpecified As Boolean
        
        ''' <summary>
        ''' Integer backing value for ctrlmunicipalno. The 32-bit range applies, and an incoming
        ''' value above 2147483647 makes deserialization fail rather than wrap around.
        ''' </summary>
        Private ctrlmunicipalnoField As Integer
        
        Private ctrlmunicipalnoFieldSpecified As Boolean
        
        Private ctrlprogramField As Integer
        
        Private ctrlprogramFieldSpecified As Boolean
        
        ''' <summary>
        ''' First reference-type member. Strings have no Specified companion: Nothing is left out of
        ''' the XML, while a zero-length string still produces an empty element.
        ''' </summary>
        Private dataownerField As String
        
        Private datumField As String
        
        Private dischargetoField As String
        
        Private elevamethoField As String
        
        ''' <summary>
        ''' Date backing value. Its default is Date.MinValue, so setting enddateSpecified to True
        ''' without assigning enddate writes 0001-01-01T00:00:00.
        ''' </summary>
        Private enddateField As Date
        
        Private enddateFieldSpecified As Boolean
        
        Private envcenField As Integer
        
        Private envcenFieldSpecified As Boolean
        
        Private gridtypeField As String
        
        ''' <summary>
        ''' Held as a String, not System.Guid, so neither the setter nor the serializer checks its
        ''' format. Whatever text arrives is stored as is.
        ''' </summary>
        Private guidField As String
        
        ''' <summary>
        ''' Date value written as an xs:dateTime. The Kind of the assigned Date decides whether a
        ''' UTC marker, a local offset or no offset is written.
        ''' </summary>
        Private insertdateField As Date
        
        Private insertdateFieldSpecified As Boolean
        
        Private insertuserField As String
        
        Private locatmethoField As String
        
        Private locatremarkField As String
        
        ''' <summary>
        ''' Integer backing value for method. It follows the same value-plus-flag rule as the other
        ''' numeric fields.
        ''' </summary>
        Private methodField As Integer
        
        Private methodFieldSpecified As Boolean
        
        ''' <summary>
        ''' Integer backing value. The digits in the member name are part of the name only and play
        ''' no part in the stored value.
        ''' </summary>
        Private municipalityno2007Field As Integer
        
        Private municipalityno2007FieldSpecified As Boolean
        
        Private ownerField As String
        
        ''' <summary>
        ''' Integer backing value. Incoming text such as "3000000000" exceeds Int32.MaxValue
        ''' (2147483647), and Deserialize then throws instead of storing a truncated number.
        ''' </summary>
        Private participantvatnoField As Integer
        
        Private participantvatnoFieldSpecified As Boolean
        
        Private permitField As Integer
        
        Private permitFieldSpecified As Boolean
        
        Private plantaddressField As String
        
        ''' <summary>
        ''' Integer backing value for plantid. Like the others, it is omitted from output unless
        ''' plantidFieldSpecified is True.
        ''' </summary>
        Private plantidField As Integer
        
        Private plantidFieldSpecified As Boolean
        
        Private plantnameField As String
        
        ''' <summary>
        ''' Stored as Integer, so leading zeros in incoming text are lost. For example, "0800" reads
        ''' back as 800 and is written out again as "800".
        ''' </summary>
        Private plantpostalcodeField As Integer
        
        Private plantpostalcodeFieldSpecified As Boolean
        
        Private planttypeField As Integer
        
        Private planttypeFieldSpecified As Boolean
        
        Private propertynoField As String
        
        ''' <summary>
        ''' Integer backing value for region, paired with regionFieldSpecified below.
        ''' </summary>
        Private regionField As Integer
        
        Private regionFieldSpecified As Boolean
        
        Private startdateField As Date
        
        Private startdateFieldSpecified As Boolean
        
        Private supplantField As Integer
        
        Private supplantFieldSpecified As Boolean
        
        Private updatedateField As Date
        
        Private updatedateFieldSpecified As Boolean
        
        Private updateuserField As String
        
        ''' <summary>
        ''' Integer backing value for utmzone. Its default of 0 is written only if
        ''' utmzoneFieldSpecified is set.
        ''' </summary>
        Private utmzoneField As Integer
        
        Private utmzoneFieldSpecified As Boolean
        
        Private verticarefField As String
        
        Private watertypeField As String
        
        Private wwwField As String
        
        ''' <summary>
        ''' Decimal backing value. Decimal keeps 28 to 29 significant digits, so the incoming text
        ''' survives a read and write cycle without binary floating-point rounding.
        ''' </summary>
        Private xutmField As Decimal
        
        Private xutmFieldSpecified As Boolean
        
        Private xutm32euref89Field As Decimal
        
        Private xutm32euref89FieldSpecified As Boolean
        
        Private yutmField As Decimal
        
        Private yutmFieldSpecified As Boolean
        
        ''' <summary>
        ''' Last field pair of the class. Its element has the highest Order (41) and is therefore
        ''' written last.
        ''' </summary>
        Private yutm32euref89Field As Decimal
        
        Private yutm32euref89FieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property active() As Integer
            Get
                Return Me.activeField
            End Get
            Set
                ' Assigning a value here leaves activeSpecified untouched. A caller who sets
                ' active = 5 but not activeSpecified still sends no active element.
                Me.activeField = value
                ' Raised on every assignment, even when the new value equals the old one, so
                ' listeners may receive changes that are not real.
                Me.RaisePropertyChanged("active")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property activeSpecified() As Boolean
            Get
                ' Read by XmlSerializer before writing active. The property name must stay exactly
                ' "active" plus "Specified" for the serializer to pair the two.
                Return Me.activeFieldSpecified
            End Get
            Set
                ' Setting this to True and then assigning the value, or the other way round, gives
                ' the same XML. The two calls raise two separate PropertyChanged notifications.
                Me.activeFieldSpecified = value
                Me.RaisePropertyChanged("activeSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property administratorid() As Integer
            Get
                Return Me.administratoridField
            End Get
            Set
                ' Stores the value and notifies listeners. During deserialization this same setter
                ' runs, so bound listeners see each incoming element as a change.
                Me.administratoridField = value
                Me.RaisePropertyChanged("administratorid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property administratoridSpecified() As Boolean
            Get
                Return Me.administratoridFieldSpecified
            End Get
            Set
                ' Clearing this flag removes administratorid from the next serialized output, but
                ' the stored number is kept and can be re-enabled later.
                Me.administratoridFieldSpecified = value
                Me.RaisePropertyChanged("administratoridSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property areaha() As Decimal
            Get
                Return Me.areahaField
            End Get
            Set
                ' No range or sign check is made. Any Decimal, including negatives, is accepted
                ' and later written unchanged.
                Me.areahaField = value
                Me.RaisePropertyChanged("areaha")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property areahaSpecified() As Boolean
            Get
                Return Me.areahaFieldSpecified
            End Get
            Set
                ' Raising the flag change separately lets a bound view track whether areaha will
                ' be sent, apart from its numeric value.
                Me.areahaFieldSpecified = value
                Me.RaisePropertyChanged("areahaSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property conversionfactor() As Decimal
            Get
                Return Me.conversionfactorField
            End Get
            Set
                ' Stores the Decimal exactly as given. Nothing here derives or rounds it.
                Me.conversionfactorField = value
                Me.RaisePropertyChanged("conversionfactor")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property conversionfactorSpecified() As Boolean
            Get
                Return Me.conversionfactorFieldSpecified
            End Get
            Set
                Me.conversionfactorFieldSpecified = value
                Me.RaisePropertyChanged("conversionfactorSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property ctrlmunicipalno() As Integer
            Get
                Return Me.ctrlmunicipalnoField
            End Get
            Set
                ' No validation happens on assignment. Out-of-range business values are accepted
                ' and passed through to the XML.
                Me.ctrlmunicipalnoField = value
                Me.RaisePropertyChanged("ctrlmunicipalno")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ctrlmunicipalnoSpecified() As Boolean
            Get
                Return Me.ctrlmunicipalnoFieldSpecified
            End Get
            Set
                Me.ctrlmunicipalnoFieldSpecified = value
                Me.RaisePropertyChanged("ctrlmunicipalnoSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property ctrlprogram() As Integer
            Get
                Return Me.ctrlprogramField
            End Get
            Set
                Me.ctrlprogramField = value
                Me.RaisePropertyChanged("ctrlprogram")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ctrlprogramSpecified() As Boolean
            Get
                Return Me.ctrlprogramFieldSpecified
            End Get
            Set
                Me.ctrlprogramFieldSpecified = value
                Me.RaisePropertyChanged("ctrlprogramSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property dataowner() As String
            Get
                Return Me.dataownerField
            End Get
            Set
                ' A Nothing assignment removes the dataowner element from the next output. No
                ' separate flag is involved for strings.
                Me.dataownerField = value
                Me.RaisePropertyChanged("dataowner")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property datum() As String
            Get
                Return Me.datumField
            End Get
            Set
                ' Unlike the value-type members, this string property has no companion flag, so
                ' its presence depends only on whether it is Nothing.
                Me.datumField = value
                Me.RaisePropertyChanged("datum")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property dischargeto() As String
            Get
                Return Me.dischargetoField
            End Get
            Set
                Me.dischargetoField = value
                Me.RaisePropertyChanged("dischargeto")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property elevametho() As String
            Get
                Return Me.elevamethoField
            End Get
            Set
                Me.elevamethoField = value
                Me.RaisePropertyChanged("elevametho")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property enddate() As Date
            Get
                Return Me.enddateField
            End Get
            Set
                ' Stores the Date with its Kind intact. That Kind later controls the offset the
                ' serializer writes for enddate.
                Me.enddateField = value
                Me.RaisePropertyChanged("enddate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enddateSpecified() As Boolean
            Get
                Return Me.enddateFieldSpecified
            End Get
            Set
                ' Toggles whether enddate is emitted. The Date itself is unaffected and remains
                ' readable through enddate.
                Me.enddateFieldSpecified = value
                Me.RaisePropertyChanged("enddateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>  _
        Public Property envcen() As Integer
            Get
                Return Me.envcenField
            End Get
            Set
                Me.envcenField = value
                Me.RaisePropertyChanged("envcen")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property envcenSpecified() As Boolean
            Get
                Return Me.envcenFieldSpecified
            End Get
            Set
                Me.envcenFieldSpecified = value
                Me.RaisePropertyChanged("envcenSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>  _
        Public Property gridtype() As String
            Get
                Return Me.gridtypeField
            End Get
            Set
                Me.gridtypeField = value
                Me.RaisePropertyChanged("gridtype")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=13)>  _
        Public Property guid() As String
            Get
                Return Me.guidField
            End Get
            Set
                ' Accepts any text, including strings that are not GUID-shaped. Callers that need
                ' a valid identifier must check it themselves.
                Me.guidField = value
                Me.RaisePropertyChanged("guid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=14)>  _
        Public Property insertdate() As Date
            Get
                Return Me.insertdateField
            End Get
            Set
                ' During deserialization the serializer parses the xs:dateTime text and assigns it
                ' here. Text that does not parse makes the whole read fail.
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=15)>  _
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=16)>  _
        Public Property locatmetho() As String
            Get
                Return Me.locatmethoField
            End Get
            Set
                Me.locatmethoField = value
                Me.RaisePropertyChanged("locatmetho")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=17)>  _
        Public Property locatremark() As String
            Get
                Return Me.locatremarkField
            End Get
            Set
                Me.locatremarkField = value
                Me.RaisePropertyChanged("locatremark")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=18)>  _
        Public Property method() As Integer
            Get
                Return Me.methodField
            End Get
            Set
                ' Integer setter. Its flag partner methodSpecified must also be True for the value
                ' to reach the XML.
                Me.methodField = value
                Me.RaisePropertyChanged("method")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property methodSpecified() As Boolean
            Get
                Return Me.methodFieldSpecified
            End Get
            Set
                Me.methodFieldSpecified = value
                Me.RaisePropertyChanged("methodSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=19)>  _
        Public Property municipalityno2007() As Integer
            Get
                Return Me.municipalityno2007Field
            End Get
            Set
                ' Stores the value without touching municipalityno2007Specified. The companion
                ' flag keeps the full member name plus "Specified".
                Me.municipalityno2007Field = value
                Me.RaisePropertyChanged("municipalityno2007")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property municipalityno2007Specified() As Boolean
            Get
                Return Me.municipalityno2007FieldSpecified
            End Get
            Set
                Me.municipalityno2007FieldSpecified = value
                Me.RaisePropertyChanged("municipalityno2007Specified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=20)>  _
        Public Property owner() As String
            Get
                Return Me.ownerField
            End Get
            Set
                Me.ownerField = value
                Me.RaisePropertyChanged("owner")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=21)>  _
        Public Property participantvatno() As Integer
            Get
                Return Me.participantvatnoField
            End Get
            Set
                ' Values outside Int32 cannot arrive here from code either; they fail at the
                ' caller's conversion before this setter runs.
                Me.participantvatnoField = value
                Me.RaisePropertyChanged("participantvatno")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property participantvatnoSpecified() As Boolean
            Get
                Return Me.participantvatnoFieldSpecified
            End Get
            Set
                Me.participantvatnoFieldSpecified = value
                Me.RaisePropertyChanged("participantvatnoSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=22)>  _
        Public Property permit() As Integer
            Get
                Return Me.permitField
            End Get
            Set
                Me.permitField = value
                Me.RaisePropertyChanged("permit")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property permitSpecified() As Boolean
            Get
                Return Me.permitFieldSpecified
            End Get
            Set
                Me.permitFieldSpecified = value
                Me.RaisePropertyChanged("permitSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=23)>  _
        Public Property plantaddress() As String
            Get
                Return Me.plantaddressField
            End Get
            Set
                Me.plantaddressField = value
                Me.RaisePropertyChanged("plantaddress")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=24)>  _
        Public Property plantid() As Integer
            Get
                Return Me.plantidField
            End Get
            Set
                ' Stores plantid. Like every setter in the class, it notifies through
                ' RaisePropertyChanged with the property's own name as the key.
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=25)>  _
        Public Property plantname() As String
            Get
                Return Me.plantnameField
            End Get
            Set
                Me.plantnameField = value
                Me.RaisePropertyChanged("plantname")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=26)>  _
        Public Property plantpostalcode() As Integer
            Get
                Return Me.plantpostalcodeField
            End Get
            Set
                ' Receives the already-parsed Integer, so formatting such as leading zeros is gone
                ' by the time this runs.
                Me.plantpostalcodeField = value
                Me.RaisePropertyChanged("plantpostalcode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property plantpostalcodeSpecified() As Boolean
            Get
                Return Me.plantpostalcodeFieldSpecified
            End Get
            Set
                Me.plantpostalcodeFieldSpecified = value
                Me.RaisePropertyChanged("plantpostalcodeSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=27)>  _
        Public Property planttype() As Integer
            Get
                Return Me.planttypeField
            End Get
            Set
                Me.planttypeField = value
                Me.RaisePropertyChanged("planttype")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property planttypeSpecified() As Boolean
            Get
                Return Me.planttypeFieldSpecified
            End Get
            Set
                Me.planttypeFieldSpecified = value
                Me.RaisePropertyChanged("planttypeSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=28)>  _
        Public Property propertyno() As String
            Get
                Return Me.propertynoField
            End Get
            Set
                Me.propertynoField = value
                Me.RaisePropertyChanged("propertyno")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=29)>  _
        Public Property region() As Integer
            Get
                Return Me.regionField
            End Get
            Set
                ' Integer setter for region, notified under the name "region".
                Me.regionField = value
                Me.RaisePropertyChanged("region")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property regionSpecified() As Boolean
            Get
                Return Me.regionFieldSpecified
            End Get
            Set
                Me.regionFieldSpecified = value
                Me.RaisePropertyChanged("regionSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=30)>  _
        Public Property startdate() As Date
            Get
                Return Me.startdateField
            End Get
            Set
                ' Stores startdate. No check ties it to enddate, so a start later than the end is
                ' accepted.
                Me.startdateField = value
                Me.RaisePropertyChanged("startdate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property startdateSpecified() As Boolean
            Get
                Return Me.startdateFieldSpecified
            End Get
            Set
                Me.startdateFieldSpecified = value
                Me.RaisePropertyChanged("startdateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=31)>  _
        Public Property supplant() As Integer
            Get
                Return Me.supplantField
            End Get
            Set
                ' Integer setter with the same store-then-notify order as the rest. Listeners
                ' therefore read the new value when they are called.
                Me.supplantField = value
                Me.RaisePropertyChanged("supplant")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property supplantSpecified() As Boolean
            Get
                Return Me.supplantFieldSpecified
            End Get
            Set
                Me.supplantFieldSpecified = value
                Me.RaisePropertyChanged("supplantSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=32)>  _
        Public Property updatedate() As Date
            Get
                Return Me.updatedateField
            End Get
            Set
                ' Date setter. As with the other dates, an unset value is Date.MinValue and is
                ' written only if its flag is True.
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=33)>  _
        Public Property updateuser() As String
            Get
                Return Me.updateuserField
            End Get
            Set
                ' String setter. A Nothing value leaves updateuser out of the output.
                Me.updateuserField = value
                Me.RaisePropertyChanged("updateuser")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=34)>  _
        Public Property utmzone() As Integer
            Get
                Return Me.utmzoneField
            End Get
            Set
                ' Stores utmzone. No range check is made against any zone numbering.
                Me.utmzoneField = value
                Me.RaisePropertyChanged("utmzone")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property utmzoneSpecified() As Boolean
            Get
                Return Me.utmzoneFieldSpecified
            End Get
            Set
                Me.utmzoneFieldSpecified = value
                Me.RaisePropertyChanged("utmzoneSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=35)>  _
        Public Property verticaref() As String
            Get
                Return Me.verticarefField
            End Get
            Set
                ' String setter for verticaref. It has no flag, like the other string members.
                Me.verticarefField = value
                Me.RaisePropertyChanged("verticaref")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=36)>  _
        Public Property watertype() As String
            Get
                Return Me.watertypeField
            End Get
            Set
                Me.watertypeField = value
                Me.RaisePropertyChanged("watertype")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=37)>  _
        Public Property www() As String
            Get
                Return Me.wwwField
            End Get
            Set
                ' Stores the text for www unchanged. No format of any kind is checked.
                Me.wwwField = value
                Me.RaisePropertyChanged("www")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=38)>  _
        Public Property xutm() As Decimal
            Get
                Return Me.xutmField
            End Get
            Set
                ' Decimal setter. The element is written only while xutmSpecified is True.
                Me.xutmField = value
                Me.RaisePropertyChanged("xutm")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property xutmSpecified() As Boolean
            Get
                Return Me.xutmFieldSpecified
            End Get
            Set
                Me.xutmFieldSpecified = value
                Me.RaisePropertyChanged("xutmSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=39)>  _
        Public Property xutm32euref89() As Decimal
            Get
                Return Me.xutm32euref89Field
            End Get
            Set
                ' Stores the Decimal for xutm32euref89. It is kept separate from xutm, and neither
                ' value is derived from the other in this class.
                Me.xutm32euref89Field = value
                Me.RaisePropertyChanged("xutm32euref89")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property xutm32euref89Specified() As Boolean
            Get
                Return Me.xutm32euref89FieldSpecified
            End Get
            Set
                Me.xutm32euref89FieldSpecified = value
                Me.RaisePropertyChanged("xutm32euref89Specified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=40)>  _
        Public Property yutm() As Decimal
            Get
                Return Me.yutmField
            End Get
            Set
                ' Decimal setter for yutm. It is paired with yutmSpecified like the x member above
                ' it.
                Me.yutmField = value
                Me.RaisePropertyChanged("yutm")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property yutmSpecified() As Boolean
            Get
                Return Me.yutmFieldSpecified
            End Get
            Set
                Me.yutmFieldSpecified = value
                Me.RaisePropertyChanged("yutmSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=41)>  _
        Public Property yutm32euref89() As Decimal
            Get
                Return Me.yutm32euref89Field
            End Get
            Set
                ' Stores the last ordered element's value. Its flag below decides whether it
                ' closes the serialized sequence.
                Me.yutm32euref89Field = value
                Me.RaisePropertyChanged("yutm32euref89")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property yutm32euref89Specified() As Boolean
            Get
                Return Me.yutm32euref89FieldSpecified
            End Get
            Set
                ' Final flag setter. Notifying under "yutm32euref89Specified" lets bindings tell a
                ' flag change from a value change.
                Me.yutm32euref89FieldSpecified = value
                Me.RaisePropertyChanged("yutm32euref89Specified")
            End Set
        End Property
        
        ''' <summary>
        ''' Implements INotifyPropertyChanged. Visual Basic keeps subscribers in a hidden
        ''' PropertyChangedEvent field, which RaisePropertyChanged reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Shared notification path for every setter in drwplant. It is Protected, so derived
        ''' classes can raise the same event with their own property names.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate to a local first means a handler removed on another thread
            ' between the check and the call cannot cause a NullReferenceException.
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing, and the setter finishes with no
            ' notification and no allocation.
            If (Not (propertyChangedHandler) Is Nothing) Then
                ' Handlers run synchronously on the caller's thread. An exception thrown by a
                ' handler escapes the setter, and during a read it escapes Deserialize.
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class drilmethCUDResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds one responseAll object. It starts as Nothing, and while it is Nothing no
        ''' totalResponse element is written.
        ''' </summary>
        Private totalResponseField As responseAll
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property totalResponse() As responseAll
            Get
                ' Returns the stored reference itself, so changes made through it by a caller
                ' affect this response object.
                Return Me.totalResponseField
            End Get
            Set
                ' Only replacing the whole reference raises a notification here. Edits inside the
                ' referenced responseAll do not go through this setter.
                Me.totalResponseField = value
                Me.RaisePropertyChanged("totalResponse")
            End Set
        End Property
        
        ''' <summary>
        ''' Separate event for this class. Subscribers to drwplant or drilmethRequest are not
        ''' notified by it.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same pattern as in drwplant: copy the handler, check for Nothing, then invoke with the
        ''' changed property's name.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The local copy keeps the invoked delegate stable even if subscriptions change while
            ' the event is being raised.
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                ' Called with "totalResponse", the only property this class notifies about.
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>  _
    Partial Public Class drilmethRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Free-form text. The class accepts any string, and no set of allowed action values is
        ''' enforced here.
        ''' </summary>
        Private actionField As String
        
        ''' <summary>
        ''' Reference to the drilmeth payload. Order 1 places it after action in the serialized
        ''' request.
        ''' </summary>
        Private drilmethField As drilmeth
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property action() As String
            Get
                ' Returns the action text exactly as stored. Nothing means the action element is
                ' omitted.
                Return Me.actionField
            End Get
            Set
                ' Assigning action does not touch drilmeth, so callers set the two independently
                ' before serializing.
                Me.actionField = value
                Me.RaisePropertyChanged("action")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property drilmeth() As drilmeth
            Get
                ' The property shares its name with its type. Inside this class, the As clause
                ' still resolves to the drilmeth type.
                Return Me.drilmethField
            End Get
            Set
                ' Stores the reference only. Later edits to the referenced drilmeth object change
                ' what this request serializes without raising a notification here.
                Me.drilmethField = value
                Me.RaisePropertyChanged("drilmeth")
            End Set
        End Property
        
        ''' <summary>
        ''' PropertyChanged for drilmethRequest. It fires for action and drilmeth assignments only.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Notification helper for this class. It is identical in form to the other two, so each
        ''' class keeps its own event and helper.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Reads the hidden event field once, so later subscription changes cannot affect this
            ' call.
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                ' Invokes every subscribed handler in subscription order, passing this request as
                ' the sender.
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
End Namespace
