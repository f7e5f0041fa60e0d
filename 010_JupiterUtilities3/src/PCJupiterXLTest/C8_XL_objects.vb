Namespace PCJupiterXLTest

    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>
    Partial Public Class drwplant
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Each value-type field below is paired with a ...FieldSpecified flag. String fields have
        ''' no flag, because XmlSerializer already omits an element whose string is Nothing.
        ''' </summary>
        Private activeField As Integer
        ''' <summary>
        ''' New instances start with every flag False. A freshly built record therefore sends none
        ''' of its numeric or date elements until each flag is set True.
        ''' </summary>
        Private activeFieldSpecified As Boolean
        Private administratoridField As Integer
        Private administratoridFieldSpecified As Boolean
        Private areahaField As Decimal
        Private areahaFieldSpecified As Boolean
        Private conversionfactorField As Decimal
        Private conversionfactorFieldSpecified As Boolean
        Private ctrlmunicipalnoField As Integer
        Private ctrlmunicipalnoFieldSpecified As Boolean
        Private ctrlprogramField As Integer
        Private ctrlprogramFieldSpecified As Boolean
        Private dataownerField As String
        Private datumField As String
        Private dischargetoField As String
        Private elevamethoField As String
        ''' <summary>
        ''' While enddateFieldSpecified is False this holds Date.MinValue and means "absent", so
        ''' check the flag before reading the value.
        ''' </summary>
        Private enddateField As Date
        Private enddateFieldSpecified As Boolean
        Private envcenField As Integer
        Private envcenFieldSpecified As Boolean
        Private gridtypeField As String
        Private guidField As String
        Private insertdateField As Date
        Private insertdateFieldSpecified As Boolean
        Private insertuserField As String
        Private locatmethoField As String
        Private locatremarkField As String
        Private methodField As Integer
        Private methodFieldSpecified As Boolean
        Private municipalityno2007Field As Integer
        Private municipalityno2007FieldSpecified As Boolean
        Private ownerField As String
        Private participantvatnoField As Integer
        Private participantvatnoFieldSpecified As Boolean
        Private permitField As Integer
        Private permitFieldSpecified As Boolean
        Private plantaddressField As String
        Private plantidField As Integer
        Private plantidFieldSpecified As Boolean
        Private plantnameField As String
        Private plantpostalcodeField As Integer
        Private plantpostalcodeFieldSpecified As Boolean
        Private planttypeField As Integer
        Private planttypeFieldSpecified As Boolean
        Private propertynoField As String
        Private regionField As Integer
        Private regionFieldSpecified As Boolean
        Private startdateField As Date
        Private startdateFieldSpecified As Boolean
        Private supplantField As Integer
        Private supplantFieldSpecified As Boolean
        Private updatedateField As Date
        Private updatedateFieldSpecified As Boolean
        Private updateuserField As String
        Private utmzoneField As Integer
        Private utmzoneFieldSpecified As Boolean
        Private verticarefField As String
        Private watertypeField As String
        Private wwwField As String
        Private xutmField As Decimal
        Private xutmFieldSpecified As Boolean
        Private xutm32euref89Field As Decimal
        Private xutm32euref89FieldSpecified As Boolean
        Private yutmField As Decimal
        Private yutmFieldSpecified As Boolean
        Private yutm32euref89Field As Decimal
        Private yutm32euref89FieldSpecified As Boolean

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to create instances while
        ''' reading. Removing it or making it non-public breaks deserialization.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Once any member carries Order, every serialized member must carry one, or building the
        ''' serializer throws InvalidOperationException. The numbers run 0 to 41 without repeats,
        ''' and changing one changes where that element is written. Unqualified writes the element
        ''' with no namespace prefix, even though the type sits in the ws.pcjupiterxl namespace.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property active() As Integer
            Get
                Return Me.activeField
            End Get
            Set
                ' The field is assigned before the event is raised, so handlers that read active
                ' in their callback see the new value.
                Me.activeField = value
                ' This is raised on every assignment, even when the value is unchanged. The string
                ' must match the property name exactly, or bound views will not refresh. Renaming
                ' the property means changing this string too.
                Me.RaisePropertyChanged("active")
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself off the wire. XmlSerializer pairs it with active only
        ''' through the "&lt;member&gt;Specified" name. If it is renamed, active is always written,
        ''' including a 0 nobody set.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property activeSpecified() As Boolean
            Get
                Return Me.activeFieldSpecified
            End Get
            Set
                ' Setting active does not set this flag. With active = 1 and the flag False, no
                ' <active> element is sent. With the flag True and active = 0, <active>0</active>
                ' is sent. On reading, the serializer sets the flag True only when the element is
                ' present.
                Me.activeFieldSpecified = value
                Me.RaisePropertyChanged("activeSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
        Public Property administratorid() As Integer
            Get
                Return Me.administratoridField
            End Get
            Set
                Me.administratoridField = value
                Me.RaisePropertyChanged("administratorid")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property administratoridSpecified() As Boolean
            Get
                Return Me.administratoridFieldSpecified
            End Get
            Set
                Me.administratoridFieldSpecified = value
                Me.RaisePropertyChanged("administratoridSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>
        Public Property areaha() As Decimal
            Get
                Return Me.areahaField
            End Get
            Set
                Me.areahaField = value
                Me.RaisePropertyChanged("areaha")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property areahaSpecified() As Boolean
            Get
                Return Me.areahaFieldSpecified
            End Get
            Set
                Me.areahaFieldSpecified = value
                Me.RaisePropertyChanged("areahaSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>
        Public Property conversionfactor() As Decimal
            Get
                Return Me.conversionfactorField
            End Get
            Set
                Me.conversionfactorField = value
                Me.RaisePropertyChanged("conversionfactor")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property conversionfactorSpecified() As Boolean
            Get
                Return Me.conversionfactorFieldSpecified
            End Get
            Set
                Me.conversionfactorFieldSpecified = value
                Me.RaisePropertyChanged("conversionfactorSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>
        Public Property ctrlmunicipalno() As Integer
            Get
                Return Me.ctrlmunicipalnoField
            End Get
            Set
                Me.ctrlmunicipalnoField = value
                Me.RaisePropertyChanged("ctrlmunicipalno")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ctrlmunicipalnoSpecified() As Boolean
            Get
                Return Me.ctrlmunicipalnoFieldSpecified
            End Get
            Set
                Me.ctrlmunicipalnoFieldSpecified = value
                Me.RaisePropertyChanged("ctrlmunicipalnoSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>
        Public Property ctrlprogram() As Integer
            Get
                Return Me.ctrlprogramField
            End Get
            Set
                Me.ctrlprogramField = value
                Me.RaisePropertyChanged("ctrlprogram")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ctrlprogramSpecified() As Boolean
            Get
                Return Me.ctrlprogramFieldSpecified
            End Get
            Set
                Me.ctrlprogramFieldSpecified = value
                Me.RaisePropertyChanged("ctrlprogramSpecified")
            End Set
        End Property

        ''' <summary>
        ''' Nothing omits &lt;dataowner&gt; entirely, while an empty string writes an empty
        ''' &lt;dataowner/&gt; element. The receiver sees these as different inputs.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>
        Public Property dataowner() As String
            Get
                Return Me.dataownerField
            End Get
            Set
                Me.dataownerField = value
                Me.RaisePropertyChanged("dataowner")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>
        Public Property datum() As String
            Get
                Return Me.datumField
            End Get
            Set
                Me.datumField = value
                Me.RaisePropertyChanged("datum")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>
        Public Property dischargeto() As String
            Get
                Return Me.dischargetoField
            End Get
            Set
                Me.dischargetoField = value
                Me.RaisePropertyChanged("dischargeto")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>
        Public Property elevametho() As String
            Get
                Return Me.elevamethoField
            End Get
            Set
                Me.elevamethoField = value
                Me.RaisePropertyChanged("elevametho")
            End Set
        End Property

        ''' <summary>
        ''' Written as an xs:dateTime, so any time-of-day part is sent along with the date.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>
        Public Property enddate() As Date
            Get
                Return Me.enddateField
            End Get
            Set
                Me.enddateField = value
                Me.RaisePropertyChanged("enddate")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property enddateSpecified() As Boolean
            Get
                Return Me.enddateFieldSpecified
            End Get
            Set
                Me.enddateFieldSpecified = value
                Me.RaisePropertyChanged("enddateSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>
        Public Property envcen() As Integer
            Get
                Return Me.envcenField
            End Get
            Set
                Me.envcenField = value
                Me.RaisePropertyChanged("envcen")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property envcenSpecified() As Boolean
            Get
                Return Me.envcenFieldSpecified
            End Get
            Set
                Me.envcenFieldSpecified = value
                Me.RaisePropertyChanged("envcenSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>
        Public Property gridtype() As String
            Get
                Return Me.gridtypeField
            End Get
            Set
                Me.gridtypeField = value
                Me.RaisePropertyChanged("gridtype")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=13)>
        Public Property guid() As String
            Get
                Return Me.guidField
            End Get
            Set
                Me.guidField = value
                Me.RaisePropertyChanged("guid")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=14)>
        Public Property insertdate() As Date
            Get
                Return Me.insertdateField
            End Get
            Set
                Me.insertdateField = value
                Me.RaisePropertyChanged("insertdate")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property insertdateSpecified() As Boolean
            Get
                Return Me.insertdateFieldSpecified
            End Get
            Set
                Me.insertdateFieldSpecified = value
                Me.RaisePropertyChanged("insertdateSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=15)>
        Public Property insertuser() As String
            Get
                Return Me.insertuserField
            End Get
            Set
                Me.insertuserField = value
                Me.RaisePropertyChanged("insertuser")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=16)>
        Public Property locatmetho() As String
            Get
                Return Me.locatmethoField
            End Get
            Set
                Me.locatmethoField = value
                Me.RaisePropertyChanged("locatmetho")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=17)>
        Public Property locatremark() As String
            Get
                Return Me.locatremarkField
            End Get
            Set
                Me.locatremarkField = value
                Me.RaisePropertyChanged("locatremark")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=18)>
        Public Property method() As Integer
            Get
                Return Me.methodField
            End Get
            Set
                Me.methodField = value
                Me.RaisePropertyChanged("method")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property methodSpecified() As Boolean
            Get
                Return Me.methodFieldSpecified
            End Get
            Set
                Me.methodFieldSpecified = value
                Me.RaisePropertyChanged("methodSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=19)>
        Public Property municipalityno2007() As Integer
            Get
                Return Me.municipalityno2007Field
            End Get
            Set
                Me.municipalityno2007Field = value
                Me.RaisePropertyChanged("municipalityno2007")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property municipalityno2007Specified() As Boolean
            Get
                Return Me.municipalityno2007FieldSpecified
            End Get
            Set
                Me.municipalityno2007FieldSpecified = value
                Me.RaisePropertyChanged("municipalityno2007Specified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=20)>
        Public Property owner() As String
            Get
                Return Me.ownerField
            End Get
            Set
                Me.ownerField = value
                Me.RaisePropertyChanged("owner")
            End Set
        End Property

        ''' <summary>
        ''' Held as a 32-bit Integer. An incoming element above 2147483647 makes deserialization
        ''' throw instead of truncating.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=21)>
        Public Property participantvatno() As Integer
            Get
                Return Me.participantvatnoField
            End Get
            Set
                Me.participantvatnoField = value
                Me.RaisePropertyChanged("participantvatno")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property participantvatnoSpecified() As Boolean
            Get
                Return Me.participantvatnoFieldSpecified
            End Get
            Set
                Me.participantvatnoFieldSpecified = value
                Me.RaisePropertyChanged("participantvatnoSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=22)>
        Public Property permit() As Integer
            Get
                Return Me.permitField
            End Get
            Set
                Me.permitField = value
                Me.RaisePropertyChanged("permit")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property permitSpecified() As Boolean
            Get
                Return Me.permitFieldSpecified
            End Get
            Set
                Me.permitFieldSpecified = value
                Me.RaisePropertyChanged("permitSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=23)>
        Public Property plantaddress() As String
            Get
                Return Me.plantaddressField
            End Get
            Set
                Me.plantaddressField = value
                Me.RaisePropertyChanged("plantaddress")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=24)>
        Public Property plantid() As Integer
            Get
                Return Me.plantidField
            End Get
            Set
                Me.plantidField = value
                Me.RaisePropertyChanged("plantid")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property plantidSpecified() As Boolean
            Get
                Return Me.plantidFieldSpecified
            End Get
            Set
                Me.plantidFieldSpecified = value
                Me.RaisePropertyChanged("plantidSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=25)>
        Public Property plantname() As String
            Get
                Return Me.plantnameField
            End Get
            Set
                Me.plantnameField = value
                Me.RaisePropertyChanged("plantname")
            End Set
        End Property

        ''' <summary>
        ''' Held as an Integer, so leading zeros do not survive. A received "0800" is read as 800
        ''' and written back as &lt;plantpostalcode&gt;800&lt;/plantpostalcode&gt;.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=26)>
        Public Property plantpostalcode() As Integer
            Get
                Return Me.plantpostalcodeField
            End Get
            Set
                Me.plantpostalcodeField = value
                Me.RaisePropertyChanged("plantpostalcode")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property plantpostalcodeSpecified() As Boolean
            Get
                Return Me.plantpostalcodeFieldSpecified
            End Get
            Set
                Me.plantpostalcodeFieldSpecified = value
                Me.RaisePropertyChanged("plantpostalcodeSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=27)>
        Public Property planttype() As Integer
            Get
                Return Me.planttypeField
            End Get
            Set
                Me.planttypeField = value
                Me.RaisePropertyChanged("planttype")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property planttypeSpecified() As Boolean
            Get
                Return Me.planttypeFieldSpecified
            End Get
            Set
                Me.planttypeFieldSpecified = value
                Me.RaisePropertyChanged("planttypeSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=28)>
        Public Property propertyno() As String
            Get
                Return Me.propertynoField
            End Get
            Set
                Me.propertynoField = value
                Me.RaisePropertyChanged("propertyno")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=29)>
        Public Property region() As Integer
            Get
                Return Me.regionField
            End Get
            Set
                Me.regionField = value
                Me.RaisePropertyChanged("region")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property regionSpecified() As Boolean
            Get
                Return Me.regionFieldSpecified
            End Get
            Set
                Me.regionFieldSpecified = value
                Me.RaisePropertyChanged("regionSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=30)>
        Public Property startdate() As Date
            Get
                Return Me.startdateField
            End Get
            Set
                Me.startdateField = value
                Me.RaisePropertyChanged("startdate")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property startdateSpecified() As Boolean
            Get
                Return Me.startdateFieldSpecified
            End Get
            Set
                Me.startdateFieldSpecified = value
                Me.RaisePropertyChanged("startdateSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=31)>
        Public Property supplant() As Integer
            Get
                Return Me.supplantField
            End Get
            Set
                Me.supplantField = value
                Me.RaisePropertyChanged("supplant")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property supplantSpecified() As Boolean
            Get
                Return Me.supplantFieldSpecified
            End Get
            Set
                Me.supplantFieldSpecified = value
                Me.RaisePropertyChanged("supplantSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=32)>
        Public Property updatedate() As Date
            Get
                Return Me.updatedateField
            End Get
            Set
                Me.updatedateField = value
                Me.RaisePropertyChanged("updatedate")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property updatedateSpecified() As Boolean
            Get
                Return Me.updatedateFieldSpecified
            End Get
            Set
                Me.updatedateFieldSpecified = value
                Me.RaisePropertyChanged("updatedateSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=33)>
        Public Property updateuser() As String
            Get
                Return Me.updateuserField
            End Get
            Set
                Me.updateuserField = value
                Me.RaisePropertyChanged("updateuser")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=34)>
        Public Property utmzone() As Integer
            Get
                Return Me.utmzoneField
            End Get
            Set
                Me.utmzoneField = value
                Me.RaisePropertyChanged("utmzone")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property utmzoneSpecified() As Boolean
            Get
                Return Me.utmzoneFieldSpecified
            End Get
            Set
                Me.utmzoneFieldSpecified = value
                Me.RaisePropertyChanged("utmzoneSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=35)>
        Public Property verticaref() As String
            Get
                Return Me.verticarefField
            End Get
            Set
                Me.verticarefField = value
                Me.RaisePropertyChanged("verticaref")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=36)>
        Public Property watertype() As String
            Get
                Return Me.watertypeField
            End Get
            Set
                Me.watertypeField = value
                Me.RaisePropertyChanged("watertype")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=37)>
        Public Property www() As String
            Get
                Return Me.wwwField
            End Get
            Set
                Me.wwwField = value
                Me.RaisePropertyChanged("www")
            End Set
        End Property

        ''' <summary>
        ''' Decimal keeps the digits exactly as sent. 6123456.78 comes back as 6123456.78, with no
        ''' binary floating-point rounding.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=38)>
        Public Property xutm() As Decimal
            Get
                Return Me.xutmField
            End Get
            Set
                Me.xutmField = value
                Me.RaisePropertyChanged("xutm")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xutmSpecified() As Boolean
            Get
                Return Me.xutmFieldSpecified
            End Get
            Set
                Me.xutmFieldSpecified = value
                Me.RaisePropertyChanged("xutmSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=39)>
        Public Property xutm32euref89() As Decimal
            Get
                Return Me.xutm32euref89Field
            End Get
            Set
                Me.xutm32euref89Field = value
                Me.RaisePropertyChanged("xutm32euref89")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xutm32euref89Specified() As Boolean
            Get
                Return Me.xutm32euref89FieldSpecified
            End Get
            Set
                Me.xutm32euref89FieldSpecified = value
                Me.RaisePropertyChanged("xutm32euref89Specified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=40)>
        Public Property yutm() As Decimal
            Get
                Return Me.yutmField
            End Get
            Set
                Me.yutmField = value
                Me.RaisePropertyChanged("yutm")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property yutmSpecified() As Boolean
            Get
                Return Me.yutmFieldSpecified
            End Get
            Set
                Me.yutmFieldSpecified = value
                Me.RaisePropertyChanged("yutmSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=41)>
        Public Property yutm32euref89() As Decimal
            Get
                Return Me.yutm32euref89Field
            End Get
            Set
                Me.yutm32euref89Field = value
                Me.RaisePropertyChanged("yutm32euref89")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property yutm32euref89Specified() As Boolean
            Get
                Return Me.yutm32euref89FieldSpecified
            End Get
            Set
                Me.yutm32euref89FieldSpecified = value
                Me.RaisePropertyChanged("yutm32euref89Specified")
            End Set
        End Property

        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached. Setters run during deserialization,
        ''' before any view is bound, without side effects.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Protected, so other parts of this partial class and derived classes can raise
        ''' notifications for their own members. Each message class declares its own copy, and they
        ''' are not shared.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>
    Partial Public Class drilmethRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Nothing omits &lt;action&gt; from the request. Order 0 keeps it ahead of the drilmeth
        ''' element.
        ''' </summary>
        Private actionField As String
        Private drilmethField As drilmeth

        Public Sub New()
            MyBase.New()
        End Sub

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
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
        ''' Serialized as a nested child element, and Nothing omits it. Only replacing the whole
        ''' object raises "drilmeth" here. Edits made inside the nested object raise nothing on this
        ''' request.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
        Public Property drilmeth() As drilmeth
            Get
                Return Me.drilmethField
            End Get
            Set
                ' The reference is stored, not copied. Later changes through the caller's variable
                ' show up in this request.
                Me.drilmethField = value
                Me.RaisePropertyChanged("drilmeth")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pcjupiterxl/")>
    Partial Public Class drilmethCUDResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The combined response is kept as one nested object. Callers reach its contents through
        ''' totalResponse.
        ''' </summary>
        Private totalResponseField As responseAll

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' When the reply has no &lt;totalResponse&gt; element, this stays Nothing, so check for
        ''' Nothing before reading members.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property totalResponse() As responseAll
            Get
                Return Me.totalResponseField
            End Get
            Set
                ' Only a new assignment raises "totalResponse". Changes inside the responseAll
                ' instance do not notify through this class.
                Me.totalResponseField = value
                Me.RaisePropertyChanged("totalResponse")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

End Namespace
