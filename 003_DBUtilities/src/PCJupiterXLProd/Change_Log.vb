' Defines the XML message shapes exchanged with a SOAP-style web service. Two requests pair an
' action string with a record (minerals or fieldwatcond), one lookup request is keyed by a
' borehole number, and two response wrappers each hold a single responseAll. XmlSerializer reads
' and writes these classes: each type uses the namespace from its XmlType attribute, and its child
' elements are unqualified and come in the fixed Order set on each property. State lives in
' private backing fields, and every setter raises PropertyChanged so that bound listeners see each
' edit. Value-typed members that may be absent from the XML are paired with a Boolean ...Specified
' property that the serializer consults.
Namespace PCJupiterXLProd

    '''<remarks/>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9037.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code"),
     System.Xml.Serialization.XmlType([Namespace]:="http://ws.pcjupiterxl/")>
    Public Class mineralsRequest
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Backing field for action, which is sent as the first child element. No values are
        ''' checked here; any string is serialized as is, and Nothing leaves the element out.
        ''' </summary>
        Private actionField As String
        Private mineralsField As minerals

        ''' <summary>
        ''' XmlSerializer needs this parameterless constructor: it creates the object first and then
        ''' assigns each property from the incoming elements.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Order:=0 and Order:=1 make the serializer write action before minerals and expect that
        ''' sequence when reading. Once one serialized property has an Order, all of them must have
        ''' one, or the serializer rejects the type.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property action As String
            Get
                Return actionField
            End Get
            Set(value As String)
                actionField = value
                ' The event fires after the field is stored, so a handler that reads action sees
                ' the new value. It also fires when the value is unchanged, because no comparison
                ' is made.
                RaisePropertyChanged("action")
            End Set
        End Property

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
        Public Property minerals As minerals
            Get
                Return mineralsField
            End Get
            Set(value As minerals)
                mineralsField = value
                RaisePropertyChanged("minerals")
            End Set
        End Property

        ''' <summary>
        ''' Raised by every setter in this class. With no subscribers, RaiseEvent does nothing, so
        ''' assignments made during deserialization need no listener.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Helper shared by all setters. The name passed must match the property name exactly,
        ''' because binding listeners match on that string.
        ''' </summary>
        Protected Sub RaisePropertyChanged(propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    '''<remarks/>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9037.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code"),
     System.Xml.Serialization.XmlType([Namespace]:="http://ws.pcjupiterxl/")>
    Public Class minerals
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' amount is held as text, so no numeric parsing or range check happens in this class.
        ''' </summary>
        Private amountField As String
        ''' <summary>
        ''' Integer fields cannot be Nothing, so boreholeid, sampleid and sampleno each get a
        ''' companion flag that records whether the value is present at all.
        ''' </summary>
        Private boreholeidField As Integer
        ''' <summary>
        ''' When this flag is False, XmlSerializer omits the boreholeid element on write, whatever
        ''' the integer holds. On read, the serializer sets it True only if the element appeared.
        ''' Setting boreholeid does not change the flag, so callers must set both. Example:
        ''' boreholeid = 42 with boreholeidSpecified left False sends no boreholeid element.
        ''' </summary>
        Private boreholeidFieldSpecified As Boolean
        Private boreholenoField As String
        Private guidField As String
        Private guidLithsampField As String
        ''' <summary>
        ''' The Date fields use the same flags, because an unset Date still holds its default value,
        ''' and without a flag that value would be written as a real timestamp.
        ''' </summary>
        Private insertdateField As Date
        Private insertdateFieldSpecified As Boolean
        Private insertuserField As String
        ''' <summary>
        ''' mineralno has no Specified companion, so it is always written; an unset value goes out
        ''' as 0.
        ''' </summary>
        Private mineralnoField As Integer
        Private mineraltypeField As String
        Private sampleidField As Integer
        Private sampleidFieldSpecified As Boolean
        Private samplenoField As Integer
        Private samplenoFieldSpecified As Boolean
        Private updatedateField As Date
        Private updatedateFieldSpecified As Boolean
        Private updateuserField As String

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Order values 0 through 12 fix the element sequence: amount, boreholeid, boreholeno,
        ''' guid, guidLithsamp, insertdate, insertuser, mineralno, mineraltype, sampleid, sampleno,
        ''' updatedate, updateuser. The ...Specified properties carry no Order because they are not
        ''' elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property amount As String
            Get
                Return amountField
            End Get
            Set(value As String)
                amountField = value
                RaisePropertyChanged("amount")
            End Set
        End Property

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
        Public Property boreholeid As Integer
            Get
                Return boreholeidField
            End Get
            Set(value As Integer)
                boreholeidField = value
                RaisePropertyChanged("boreholeid")
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML. The serializer still finds it by name,
        ''' boreholeid plus Specified, so renaming either property breaks the pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property boreholeidSpecified As Boolean
            Get
                Return boreholeidFieldSpecified
            End Get
            Set(value As Boolean)
                ' Raises its own notification, separate from the one for boreholeid, so a listener
                ' that tracks presence must watch both names.
                boreholeidFieldSpecified = value
                RaisePropertyChanged("boreholeidSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>
        Public Property boreholeno As String
            Get
                Return boreholenoField
            End Get
            Set(value As String)
                boreholenoField = value
                RaisePropertyChanged("boreholeno")
            End Set
        End Property

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>
        Public Property guid As String
            Get
                Return guidField
            End Get
            Set(value As String)
                guidField = value
                RaisePropertyChanged("guid")
            End Set
        End Property

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>
        Public Property guidLithsamp As String
            Get
                Return guidLithsampField
            End Get
            Set(value As String)
                guidLithsampField = value
                RaisePropertyChanged("guidLithsamp")
            End Set
        End Property

        ''' <summary>
        ''' Written in XML dateTime form, but only while insertdateSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>
        Public Property insertdate As Date
            Get
                Return insertdateField
            End Get
            Set(value As Date)
                insertdateField = value
                RaisePropertyChanged("insertdate")
            End Set
        End Property

        ''' <summary>
        ''' Follows the same presence rule as boreholeidSpecified: it must be True before sending,
        ''' or insertdate is left out.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property insertdateSpecified As Boolean
            Get
                Return insertdateFieldSpecified
            End Get
            Set(value As Boolean)
                insertdateFieldSpecified = value
                RaisePropertyChanged("insertdateSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>
        Public Property insertuser As String
            Get
                Return insertuserField
            End Get
            Set(value As String)
                insertuserField = value
                RaisePropertyChanged("insertuser")
            End Set
        End Property

        ''' <summary>
        ''' mineralno sits at Order 7, between insertuser and mineraltype, and is emitted
        ''' unconditionally.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>
        Public Property mineralno As Integer
            Get
                Return mineralnoField
            End Get
            Set(value As Integer)
                mineralnoField = value
                RaisePropertyChanged("mineralno")
            End Set
        End Property

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>
        Public Property mineraltype As String
            Get
                Return mineraltypeField
            End Get
            Set(value As String)
                mineraltypeField = value
                RaisePropertyChanged("mineraltype")
            End Set
        End Property

        ''' <summary>
        ''' sampleid and sampleno each have their own flag, so either one can be sent without the
        ''' other.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>
        Public Property sampleid As Integer
            Get
                Return sampleidField
            End Get
            Set(value As Integer)
                sampleidField = value
                RaisePropertyChanged("sampleid")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property sampleidSpecified As Boolean
            Get
                Return sampleidFieldSpecified
            End Get
            Set(value As Boolean)
                sampleidFieldSpecified = value
                RaisePropertyChanged("sampleidSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>
        Public Property sampleno As Integer
            Get
                Return samplenoField
            End Get
            Set(value As Integer)
                samplenoField = value
                RaisePropertyChanged("sampleno")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property samplenoSpecified As Boolean
            Get
                Return samplenoFieldSpecified
            End Get
            Set(value As Boolean)
                samplenoFieldSpecified = value
                RaisePropertyChanged("samplenoSpecified")
            End Set
        End Property

        ''' <summary>
        ''' updatedate follows the insertdate rule: set updatedateSpecified to True as well, or the
        ''' element is dropped.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>
        Public Property updatedate As Date
            Get
                Return updatedateField
            End Get
            Set(value As Date)
                updatedateField = value
                RaisePropertyChanged("updatedate")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property updatedateSpecified As Boolean
            Get
                Return updatedateFieldSpecified
            End Get
            Set(value As Boolean)
                updatedateFieldSpecified = value
                RaisePropertyChanged("updatedateSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>
        Public Property updateuser As String
            Get
                Return updateuserField
            End Get
            Set(value As String)
                updateuserField = value
                RaisePropertyChanged("updateuser")
            End Set
        End Property

        ''' <summary>
        ''' Each class declares its own event and helper instead of sharing a base class, so any
        ''' change to notification behavior must be repeated in every class.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    '''<remarks/>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9037.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code"),
     System.Xml.Serialization.XmlType([Namespace]:="http://ws.pcjupiterxl/")>
    Public Class getDRWPlantIntakeBorResponse
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Holds the single result payload. If the response has no such element, this stays Nothing
        ''' after deserialization.
        ''' </summary>
        Private getDRWPlantIntakeBorResponse1Field As responseAll

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The element name is given explicitly, so the XML child is named
        ''' getDRWPlantIntakeBorResponse while the property keeps its distinct name ending in 1.
        ''' Changing this string changes the wire format.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("getDRWPlantIntakeBorResponse", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property getDRWPlantIntakeBorResponse1 As responseAll
            Get
                Return getDRWPlantIntakeBorResponse1Field
            End Get
            Set(value As responseAll)
                getDRWPlantIntakeBorResponse1Field = value
                RaisePropertyChanged("getDRWPlantIntakeBorResponse1")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    '''<remarks/>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9037.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code"),
     System.Xml.Serialization.XmlType([Namespace]:="http://ws.pcjupiterxl/")>
    Public Class getDRWPlantIntakeBor
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The only input of this request: the borehole number, held as a string so it is sent
        ''' exactly as given.
        ''' </summary>
        Private boreholenoField As String

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Because Form is Unqualified, the boreholeno element carries no namespace, while the
        ''' enclosing type uses the namespace from XmlType.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property boreholeno As String
            Get
                Return boreholenoField
            End Get
            Set(value As String)
                boreholenoField = value
                RaisePropertyChanged("boreholeno")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    '''<remarks/>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9037.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code"),
     System.Xml.Serialization.XmlType([Namespace]:="http://ws.pcjupiterxl/")>
    Public Class fieldwatcondCUDResponse
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Unlike getDRWPlantIntakeBorResponse, this wrapper uses its property name, totalResponse,
        ''' as the element name.
        ''' </summary>
        Private totalResponseField As responseAll

        Public Sub New()
        End Sub

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property totalResponse As responseAll
            Get
                Return totalResponseField
            End Get
            Set(value As responseAll)
                totalResponseField = value
                RaisePropertyChanged("totalResponse")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    '''<remarks/>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9037.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code"),
     System.Xml.Serialization.XmlType([Namespace]:="http://ws.pcjupiterxl/")>
    Public Class fieldwatcondRequest
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Same action-plus-record layout as mineralsRequest, here carrying a fieldwatcond record.
        ''' </summary>
        Private actionField As String
        Private fieldwatcondField As fieldwatcond

        Public Sub New()
        End Sub

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property action As String
            Get
                Return actionField
            End Get
            Set(value As String)
                actionField = value
                RaisePropertyChanged("action")
            End Set
        End Property

        ''' <summary>
        ''' Serialized after action as the element fieldwatcond. A Nothing record omits the element,
        ''' so only the action is sent.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
        Public Property fieldwatcond As fieldwatcond
            Get
                Return fieldwatcondField
            End Get
            Set(value As fieldwatcond)
                fieldwatcondField = value
                RaisePropertyChanged("fieldwatcond")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Same pattern as the other classes: the string must equal the property name, or listeners
        ''' miss the update.
        ''' </summary>
        Protected Sub RaisePropertyChanged(propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

End Namespace
