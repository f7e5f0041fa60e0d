' Defines the XML message shapes for two service calls in one XML namespace.
' insertDRWPlantLandRegPw carries a drwPlantLandReg record, and insertDRWPlantLandRegPwResponse
' returns a newDrwPlantLandRegRet holding elementError entries and an id. updateWRRCatchmentPw
' carries a wrrCatchment record. XmlSerializer turns these objects into child elements in the
' sequence set by each member's Order, and every value-typed property is paired with a Specified
' flag that decides whether its element is written at all. Callers must set both the value and its
' flag before sending, and must check the flag after reading. Every property setter raises
' PropertyChanged, so bound views see each assignment.
Namespace JupiterWrite12
    
    ''' <summary>
    ''' Response envelope for the land-registration insert; XmlSerializer maps its single return
    ''' child element onto a newDrwPlantLandRegRet. The XmlType namespace must match the one the
    ''' service uses, and members are Unqualified, so child elements carry no namespace; a mismatch
    ''' leaves the property Nothing instead of raising an error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class insertDRWPlantLandRegPwResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Stays Nothing when the response contains no return element, so readers must test it
        ''' before touching elmErr or landregid.
        ''' </summary>
        Private returnField As newDrwPlantLandRegRet
        
        ''' <summary>
        ''' The brackets escape the Visual Basic keyword Return so it can serve as a property name;
        ''' the XML element name comes from the property name, giving return.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property [return]() As newDrwPlantLandRegRet
            Get
                Return Me.returnField
            End Get
            Set
                Me.returnField = value
                ' Raised after the field is assigned, so a handler that reads the property sees
                ' the new value; it fires on every set, including when the value is unchanged.
                Me.RaisePropertyChanged("return")
            End Set
        End Property
        
        ''' <summary>
        ''' Each class declares its own event, so changes inside the nested result object do not
        ''' surface here; listeners must subscribe to that object separately.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so setters work on objects that
        ''' nobody observes, such as ones built only by the deserializer.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Result body of the insert: zero or more elmErr entries followed by an optional landregid.
    ''' Only landregidSpecified tells whether an id actually arrived.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class newDrwPlantLandRegRet
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Nothing when no elmErr element was received; otherwise the array length equals the
        ''' number of elmErr elements read.
        ''' </summary>
        Private elmErrField() As elementError
        
        ''' <summary>
        ''' Defaults to 0, so without the flag below a missing id cannot be told apart from a
        ''' received 0.
        ''' </summary>
        Private landregidField As Integer
        
        ''' <summary>
        ''' XmlSerializer sets this to True when it reads a landregid element and checks it before
        ''' writing one.
        ''' </summary>
        Private landregidFieldSpecified As Boolean
        
        ''' <summary>
        ''' XmlElement on an array with no XmlArray wrapper makes each item its own elmErr element
        ''' directly inside the parent. IsNullable allows an item to be written or read as an
        ''' xsi:nil element, so individual entries can be Nothing and must be checked.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("elmErr", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property elmErr() As elementError()
            Get
                Return Me.elmErrField
            End Get
            Set
                Me.elmErrField = value
                Me.RaisePropertyChanged("elmErr")
            End Set
        End Property
        
        ''' <summary>
        ''' Once any member uses Order, XmlSerializer requires it on every serialized member of the
        ''' type; elements are written elmErr first (0), then landregid (1).
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property landregid() As Integer
            Get
                Return Me.landregidField
            End Get
            Set
                Me.landregidField = value
                Me.RaisePropertyChanged("landregid")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer recognises the memberSpecified naming pattern, and XmlIgnore keeps the
        ''' flag itself out of the XML. Example: landregid = 17 with landregidSpecified = False
        ''' writes no landregid element at all.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property landregidSpecified() As Boolean
            Get
                Return Me.landregidFieldSpecified
            End Get
            Set
                Me.landregidFieldSpecified = value
                Me.RaisePropertyChanged("landregidSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Declared separately from the identical events in the sibling classes, because these
        ''' types share no common base.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' One entry of the elmErr list: two string fields that are each Nothing when their element is
    ''' absent from the response.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class elementError
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private elementNameField As String
        
        Private errorMesageField As String
        
        ''' <summary>
        ''' Strings need no Specified flag, because XmlSerializer omits a Nothing string on write
        ''' and leaves it Nothing on read.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property elementName() As String
            Get
                Return Me.elementNameField
            End Get
            Set
                Me.elementNameField = value
                Me.RaisePropertyChanged("elementName")
            End Set
        End Property
        
        ''' <summary>
        ''' Keep the spelling as it is: the XML element name is taken from the property name, so
        ''' renaming it would stop the field from being filled from the response.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property errorMesage() As String
            Get
                Return Me.errorMesageField
            End Get
            Set
                Me.errorMesageField = value
                Me.RaisePropertyChanged("errorMesage")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same handler-free behaviour as the other RaisePropertyChanged methods here; an
        ''' assignment without subscribers costs only the event argument allocation.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Request body for the insert: it wraps exactly one drwPlantLandReg, and when that property is
    ''' Nothing the child element is omitted, leaving the request empty.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class insertDRWPlantLandRegPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private drwPlantLandRegField As drwPlantLandReg
        
        ''' <summary>
        ''' The element name comes from the property, which has the same name as its type; Visual
        ''' Basic allows this, and XmlSerializer writes a drwPlantLandReg element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property drwPlantLandReg() As drwPlantLandReg
            Get
                Return Me.drwPlantLandRegField
            End Get
            Set
                Me.drwPlantLandRegField = value
                Me.RaisePropertyChanged("drwPlantLandReg")
            End Set
        End Property
        
        ''' <summary>
        ''' Changes made inside the wrapped record raise that record's own event, not this one; only
        ''' replacing the whole record is reported here.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' A land-registration record. It inherits pcJupiterTable, and because this class declares
    ''' neither RaisePropertyChanged nor PropertyChanged, its setters depend on that base type for
    ''' both. Its nine serialized members run from Order 0 to 8.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class drwPlantLandReg
        Inherits pcJupiterTable
        
        Private houseownasField As String
        
        ''' <summary>
        ''' Defaults to DateTime.MinValue; this stays harmless only while insertdateSpecified is
        ''' False, because the date is then never written.
        ''' </summary>
        Private insertdateField As Date
        
        ''' <summary>
        ''' Assigning insertdate does not touch this flag, so a caller who sets only the date sends
        ''' no insertdate element.
        ''' </summary>
        Private insertdateFieldSpecified As Boolean
        
        Private insertuserField As String
        
        Private landregidField As Integer
        
        Private landregidFieldSpecified As Boolean
        
        Private landregnoField As String
        
        Private plantidField As Integer
        
        Private plantidFieldSpecified As Boolean
        
        Private sortnoField As Integer
        
        Private sortnoFieldSpecified As Boolean
        
        Private updatedateField As Date
        
        Private updatedateFieldSpecified As Boolean
        
        Private updateuserField As String
        
        ''' <summary>
        ''' First element of the record (Order 0). As a string it is written whenever it is not
        ''' Nothing, so an empty string produces an empty element rather than none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property houseownas() As String
            Get
                Return Me.houseownasField
            End Get
            Set
                Me.houseownasField = value
                Me.RaisePropertyChanged("houseownas")
            End Set
        End Property
        
        ''' <summary>
        ''' Written as an xs:dateTime text value; the DateTime Kind affects whether a time-zone
        ''' offset appears in the output.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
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
        ''' Set this together with insertdate. On read it becomes True only if an insertdate element
        ''' was present; otherwise insertdate keeps its default.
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
        
        ''' <summary>
        ''' Order 2 places it between insertdate and landregid, whether or not insertdate is
        ''' written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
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
        ''' Same value-and-flag rule as the other integers: an id of 0 with landregidSpecified True
        ''' is written as &lt;landregid&gt;0&lt;/landregid&gt;, whereas with the flag False nothing
        ''' is written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property landregid() As Integer
            Get
                Return Me.landregidField
            End Get
            Set
                Me.landregidField = value
                Me.RaisePropertyChanged("landregid")
            End Set
        End Property
        
        ''' <summary>
        ''' Raises its own PropertyChanged notification, separate from the one for landregid, so a
        ''' listener that wants to know whether the id will be sent must watch both names.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property landregidSpecified() As Boolean
            Get
                Return Me.landregidFieldSpecified
            End Get
            Set
                Me.landregidFieldSpecified = value
                Me.RaisePropertyChanged("landregidSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string with no flag: Nothing omits the element, and any other value, including an
        ''' empty string, is written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property landregno() As String
            Get
                Return Me.landregnoField
            End Get
            Set
                Me.landregnoField = value
                Me.RaisePropertyChanged("landregno")
            End Set
        End Property
        
        ''' <summary>
        ''' Example: plantid = 1234 with plantidSpecified = True writes
        ''' &lt;plantid&gt;1234&lt;/plantid&gt; after landregno and before sortno (Order 5).
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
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
        ''' Leaving this False drops plantid from the request even when plantid holds a non-zero
        ''' value.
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
        ''' Nothing here limits sortno beyond the Integer range; the value is written exactly as
        ''' assigned once sortnoSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property sortno() As Integer
            Get
                Return Me.sortnoField
            End Get
            Set
                Me.sortnoField = value
                Me.RaisePropertyChanged("sortno")
            End Set
        End Property
        
        ''' <summary>
        ''' On read, stays False when the sortno element is absent, and sortno then stays 0.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sortnoSpecified() As Boolean
            Get
                Return Me.sortnoFieldSpecified
            End Get
            Set
                Me.sortnoFieldSpecified = value
                Me.RaisePropertyChanged("sortnoSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Same date handling as insertdate: it is sent only when updatedateSpecified is True, and
        ''' otherwise DateTime.MinValue is never written.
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
        
        ''' <summary>
        ''' Independent of insertdateSpecified; either date can be sent without the other.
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
        ''' Last element of the record (Order 8); like every string member here it is omitted when
        ''' Nothing.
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
    End Class
    
    ''' <summary>
    ''' Request body for the catchment update, wrapping one wrrCatchment with the same single-child
    ''' shape as the insert request; a Nothing record yields an empty request.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class updateWRRCatchmentPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the record that is sent; the wrapper keeps only this reference and does not copy
        ''' the record.
        ''' </summary>
        Private wrrCatchmentField As wrrCatchment
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property wrrCatchment() As wrrCatchment
            Get
                Return Me.wrrCatchmentField
            End Get
            Set
                Me.wrrCatchmentField = value
                Me.RaisePropertyChanged("wrrCatchment")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Catchment record with seventeen serialized members at Order 0 to 16. Each of its thirteen
    ''' value-typed members has a Specified flag, and its four strings rely on Nothing for omission.
    ''' As with drwPlantLandReg, its change notifications come from the pcJupiterTable base type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class wrrCatchment
        Inherits pcJupiterTable
        
        ''' <summary>
        ''' Defaults to 0; without amountSpecified the value is neither sent nor distinguishable
        ''' from a missing element after reading.
        ''' </summary>
        Private amountField As Integer
        
        Private amountFieldSpecified As Boolean
        
        Private attributeField As String
        
        Private catchmentnoField As Integer
        
        Private catchmentnoFieldSpecified As Boolean
        
        ''' <summary>
        ''' Single precision, so values with more than about seven significant digits are rounded
        ''' when assigned and written in that rounded form.
        ''' </summary>
        Private conversionfactorField As Single
        
        Private conversionfactorFieldSpecified As Boolean
        
        ''' <summary>
        ''' Nothing in this class relates enddate to startdate; the two dates are written exactly as
        ''' given, and each depends on its own flag.
        ''' </summary>
        Private enddateField As Date
        
        Private enddateFieldSpecified As Boolean
        
        ''' <summary>
        ''' Double, giving about fifteen significant digits; like the other value types it is
        ''' written only when its flag is True.
        ''' </summary>
        Private flowmeterendField As Double
        
        Private flowmeterendFieldSpecified As Boolean
        
        Private flowmeterstartField As Double
        
        Private flowmeterstartFieldSpecified As Boolean
        
        Private insertdateField As Date
        
        Private insertdateFieldSpecified As Boolean
        
        Private insertuserField As String
        
        Private methodField As Integer
        
        Private methodFieldSpecified As Boolean
        
        Private plantcatchmentidField As Integer
        
        Private plantcatchmentidFieldSpecified As Boolean
        
        Private plantidField As Integer
        
        Private plantidFieldSpecified As Boolean
        
        Private remarkField As String
        
        Private startdateField As Date
        
        Private startdateFieldSpecified As Boolean
        
        Private surfacewatervolumeField As Integer
        
        Private surfacewatervolumeFieldSpecified As Boolean
        
        Private updatedateField As Date
        
        Private updatedateFieldSpecified As Boolean
        
        Private updateuserField As String
        
        ''' <summary>
        ''' Example: amount = 500 with amountSpecified = True makes &lt;amount&gt;500&lt;/amount&gt;
        ''' the first child element; with the flag False the record begins at attribute instead.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property amount() As Integer
            Get
                Return Me.amountField
            End Get
            Set
                Me.amountField = value
                Me.RaisePropertyChanged("amount")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property amountSpecified() As Boolean
            Get
                Return Me.amountFieldSpecified
            End Get
            Set
                Me.amountFieldSpecified = value
                Me.RaisePropertyChanged("amountSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Despite its name, this member is a child element and not an XML attribute, because
        ''' XmlElement rather than XmlAttribute decides its form.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property attribute() As String
            Get
                Return Me.attributeField
            End Get
            Set
                Me.attributeField = value
                Me.RaisePropertyChanged("attribute")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property catchmentno() As Integer
            Get
                Return Me.catchmentnoField
            End Get
            Set
                Me.catchmentnoField = value
                Me.RaisePropertyChanged("catchmentno")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property catchmentnoSpecified() As Boolean
            Get
                Return Me.catchmentnoFieldSpecified
            End Get
            Set
                Me.catchmentnoFieldSpecified = value
                Me.RaisePropertyChanged("catchmentnoSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Single values are written as text and may appear in exponent form for very large or very
        ''' small numbers.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property conversionfactor() As Single
            Get
                Return Me.conversionfactorField
            End Get
            Set
                Me.conversionfactorField = value
                Me.RaisePropertyChanged("conversionfactor")
            End Set
        End Property
        
        ''' <summary>
        ''' Setting conversionfactor to 0 does not clear this flag; to stop sending the factor, set
        ''' the flag to False.
        ''' </summary>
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
        
        ''' <summary>
        ''' Written at Order 4, before the flow-meter values, even though startdate comes much later
        ''' at Order 13; the element sequence follows Order, not the pairing of dates.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property enddate() As Date
            Get
                Return Me.enddateField
            End Get
            Set
                Me.enddateField = value
                Me.RaisePropertyChanged("enddate")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property enddateSpecified() As Boolean
            Get
                Return Me.enddateFieldSpecified
            End Get
            Set
                Me.enddateFieldSpecified = value
                Me.RaisePropertyChanged("enddateSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Written before flowmeterstart (Order 5, then 6), so readers that process the elements in
        ''' sequence meet the end value first.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property flowmeterend() As Double
            Get
                Return Me.flowmeterendField
            End Get
            Set
                Me.flowmeterendField = value
                Me.RaisePropertyChanged("flowmeterend")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property flowmeterendSpecified() As Boolean
            Get
                Return Me.flowmeterendFieldSpecified
            End Get
            Set
                Me.flowmeterendFieldSpecified = value
                Me.RaisePropertyChanged("flowmeterendSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Independent flag from flowmeterend; either reading can be sent alone.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property flowmeterstart() As Double
            Get
                Return Me.flowmeterstartField
            End Get
            Set
                Me.flowmeterstartField = value
                Me.RaisePropertyChanged("flowmeterstart")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property flowmeterstartSpecified() As Boolean
            Get
                Return Me.flowmeterstartFieldSpecified
            End Get
            Set
                Me.flowmeterstartFieldSpecified = value
                Me.RaisePropertyChanged("flowmeterstartSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property insertdate() As Date
            Get
                Return Me.insertdateField
            End Get
            Set
                Me.insertdateField = value
                Me.RaisePropertyChanged("insertdate")
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' String, so it is sent whenever it is not Nothing, with no companion flag.
        ''' </summary>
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
        
        ''' <summary>
        ''' Integer with no range check here; any value is written once methodSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property method() As Integer
            Get
                Return Me.methodField
            End Get
            Set
                Me.methodField = value
                Me.RaisePropertyChanged("method")
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' Sits immediately before plantid in the sequence (Order 10, then 11); the two ids have
        ''' separate flags and can be sent independently.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property plantcatchmentid() As Integer
            Get
                Return Me.plantcatchmentidField
            End Get
            Set
                Me.plantcatchmentidField = value
                Me.RaisePropertyChanged("plantcatchmentid")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property plantcatchmentidSpecified() As Boolean
            Get
                Return Me.plantcatchmentidFieldSpecified
            End Get
            Set
                Me.plantcatchmentidFieldSpecified = value
                Me.RaisePropertyChanged("plantcatchmentidSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>  _
        Public Property plantid() As Integer
            Get
                Return Me.plantidField
            End Get
            Set
                Me.plantidField = value
                Me.RaisePropertyChanged("plantid")
            End Set
        End Property
        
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
        ''' Free-text string with no length check here; Nothing omits it, and an empty string is
        ''' written as an empty element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>  _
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
        ''' Same DateTime.MinValue default as the other dates; it is meaningful only when
        ''' startdateSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=13)>  _
        Public Property startdate() As Date
            Get
                Return Me.startdateField
            End Get
            Set
                Me.startdateField = value
                Me.RaisePropertyChanged("startdate")
            End Set
        End Property
        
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
        
        ''' <summary>
        ''' Integer, like amount; a volume of 0 is sent only when surfacewatervolumeSpecified is
        ''' True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=14)>  _
        Public Property surfacewatervolume() As Integer
            Get
                Return Me.surfacewatervolumeField
            End Get
            Set
                Me.surfacewatervolumeField = value
                Me.RaisePropertyChanged("surfacewatervolume")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property surfacewatervolumeSpecified() As Boolean
            Get
                Return Me.surfacewatervolumeFieldSpecified
            End Get
            Set
                Me.surfacewatervolumeFieldSpecified = value
                Me.RaisePropertyChanged("surfacewatervolumeSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' The caller sets both updatedate and updatedateSpecified; this class sets neither
        ''' automatically when other properties change.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=15)>  _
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
        ''' Final element of the record (Order 16); omitted when Nothing, like the other strings.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=16)>  _
        Public Property updateuser() As String
            Get
                Return Me.updateuserField
            End Get
            Set
                Me.updateuserField = value
                Me.RaisePropertyChanged("updateuser")
            End Set
        End Property
    End Class
    
End Namespace
