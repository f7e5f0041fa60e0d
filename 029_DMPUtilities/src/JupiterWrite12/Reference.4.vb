' Serializable data classes for one XML schema namespace: a measurement record type, watlevel, and
' several single-member wrapper classes that each carry one record or one identifier as their only
' child element. XmlSerializer reads and writes them; the XmlElementAttribute Order values fix the
' element sequence, and Boolean "Specified" companions decide whether value-type members appear at
' all. Every setter stores the value and then raises PropertyChanged with the property's own name,
' so bound views or listeners see each assignment. The wrappers implement INotifyPropertyChanged
' themselves, while watlevel relies on its base class pcJupiterTable for RaisePropertyChanged.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace JupiterWrite12

    ''' <summary>
    ''' Wrapper whose XML content is one child element, watLevel; the XmlType namespace applies to
    ''' the type, while the Unqualified form on the child keeps the child's element name out of that
    ''' namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class updateWatLevelPw
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Holds the wrapped record; while it is Nothing, XmlSerializer writes no watLevel element,
        ''' because the attribute sets no IsNullable.
        ''' </summary>
        Private watLevelField As watlevel

        ''' <summary>
        ''' Order 0 is the only position here, but XmlSerializer needs an Order on every serialized
        ''' member of a class once any member has one, so a new member must get Order 1 or higher.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property watLevel() As watlevel
            Get
                Return Me.watLevelField
            End Get
            Set
                Me.watLevelField = value
                ' The event fires on every assignment, even when the same reference is assigned
                ' again, since the setter does no equality check.
                Me.RaisePropertyChanged("watLevel")
            End Set
        End Property

        ''' <summary>
        ''' Listeners subscribe here; RaiseEvent does nothing when no handler is attached, so a
        ''' wrapper with no listeners still works when set.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Protected so that derived classes can signal their own properties through the same
        ''' event; the name passed becomes PropertyChangedEventArgs.PropertyName unchanged.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' One measurement row; its members serialize as child elements in Order 0 to 24, after
    ''' whatever the base class pcJupiterTable contributes, and RaisePropertyChanged comes from that
    ''' base, since this class declares none.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class watlevel
        Inherits pcJupiterTable

        ''' <summary>
        ''' Value-type fields cannot be Nothing, so each one that may be left out of the XML is
        ''' paired with a Boolean flag that follows it.
        ''' </summary>
        Private atmospresshpaField As Single

        ''' <summary>
        ''' XmlSerializer links this flag to atmospresshpa by the "Specified" suffix: while False
        ''' the element is skipped on write, and on read the serializer sets it True when the
        ''' element is present.
        ''' </summary>
        Private atmospresshpaFieldSpecified As Boolean

        Private boreholenoField As String

        Private categoryField As String

        Private dataownerField As String

        Private extremesField As String

        ''' <summary>
        ''' Double rather than Single, unlike the other numeric readings, so it keeps more precision
        ''' when written and read back.
        ''' </summary>
        Private hoursnopumField As Double

        Private hoursnopumFieldSpecified As Boolean

        ''' <summary>
        ''' Written as an xs:dateTime value by default, since the attribute gives no DataType; the
        ''' paired flag decides whether it is written at all.
        ''' </summary>
        Private insertdateField As Date

        Private insertdateFieldSpecified As Boolean

        Private insertuserField As String

        ''' <summary>
        ''' Integer key fields like this one have a Specified flag too, so an unset zero need not be
        ''' sent as a real value.
        ''' </summary>
        Private intakenoField As Integer

        Private intakenoFieldSpecified As Boolean

        Private methodField As String

        Private projectField As String

        Private qualityField As String

        Private refpointField As String

        Private remarkField As String

        ''' <summary>
        ''' Integer code field; like intakeno, it is left out of the XML unless
        ''' situationFieldSpecified is True.
        ''' </summary>
        Private situationField As Integer

        Private situationFieldSpecified As Boolean

        Private timeofmeasField As Date

        Private timeofmeasFieldSpecified As Boolean

        Private updatedateField As Date

        Private updatedateFieldSpecified As Boolean

        Private updateuserField As String

        Private verticarefField As String

        Private waterlevelField As Single

        Private waterlevelFieldSpecified As Boolean

        Private watlevelnoField As Integer

        Private watlevelnoFieldSpecified As Boolean

        Private watlevelroundnoField As Integer

        Private watlevelroundnoFieldSpecified As Boolean

        Private watlevgrsuField As Single

        Private watlevgrsuFieldSpecified As Boolean

        Private watlevmpField As Single

        Private watlevmpFieldSpecified As Boolean

        Private watlevmslField As Single

        Private watlevmslFieldSpecified As Boolean

        ''' <summary>
        ''' Setting the value alone does not make it appear in the XML. For example, atmospresshpa =
        ''' 1013.2F with atmospresshpaSpecified still False writes no element; also setting the flag
        ''' to True writes it at position 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property atmospresshpa() As Single
            Get
                Return Me.atmospresshpaField
            End Get
            Set
                Me.atmospresshpaField = value
                Me.RaisePropertyChanged("atmospresshpa")
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML while the serializer still reads it by
        ''' naming convention; the setter raises its own notice, "atmospresshpaSpecified", apart
        ''' from the value's.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property atmospresshpaSpecified() As Boolean
            Get
                Return Me.atmospresshpaFieldSpecified
            End Get
            Set
                Me.atmospresshpaFieldSpecified = value
                Me.RaisePropertyChanged("atmospresshpaSpecified")
            End Set
        End Property

        ''' <summary>
        ''' String members have no Specified flag: a Nothing string is simply not written, and an
        ''' empty string is written as an empty element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property boreholeno() As String
            Get
                Return Me.boreholenoField
            End Get
            Set
                Me.boreholenoField = value
                Me.RaisePropertyChanged("boreholeno")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property category() As String
            Get
                Return Me.categoryField
            End Get
            Set
                Me.categoryField = value
                Me.RaisePropertyChanged("category")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property dataowner() As String
            Get
                Return Me.dataownerField
            End Get
            Set
                Me.dataownerField = value
                Me.RaisePropertyChanged("dataowner")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property extremes() As String
            Get
                Return Me.extremesField
            End Get
            Set
                Me.extremesField = value
                Me.RaisePropertyChanged("extremes")
            End Set
        End Property

        ''' <summary>
        ''' Paired with hoursnopumSpecified below; reading XML that lacks this element leaves the
        ''' field at 0 and the flag False.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property hoursnopum() As Double
            Get
                Return Me.hoursnopumField
            End Get
            Set
                Me.hoursnopumField = value
                Me.RaisePropertyChanged("hoursnopum")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property hoursnopumSpecified() As Boolean
            Get
                Return Me.hoursnopumFieldSpecified
            End Get
            Set
                Me.hoursnopumFieldSpecified = value
                Me.RaisePropertyChanged("hoursnopumSpecified")
            End Set
        End Property

        ''' <summary>
        ''' When inserting a record, a caller that sets this date must also set insertdateSpecified,
        ''' or the date is dropped from the message.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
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
        ''' Raising "insertdateSpecified" separately lets a listener tell a change of presence from
        ''' a change of value.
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

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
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
        ''' Order 8 sits between insertuser (7) and method (9); renumbering any member changes the
        ''' element sequence the schema expects.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property intakeno() As Integer
            Get
                Return Me.intakenoField
            End Get
            Set
                Me.intakenoField = value
                Me.RaisePropertyChanged("intakeno")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property intakenoSpecified() As Boolean
            Get
                Return Me.intakenoFieldSpecified
            End Get
            Set
                Me.intakenoFieldSpecified = value
                Me.RaisePropertyChanged("intakenoSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property method() As String
            Get
                Return Me.methodField
            End Get
            Set
                Me.methodField = value
                Me.RaisePropertyChanged("method")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property project() As String
            Get
                Return Me.projectField
            End Get
            Set
                Me.projectField = value
                Me.RaisePropertyChanged("project")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>  _
        Public Property quality() As String
            Get
                Return Me.qualityField
            End Get
            Set
                Me.qualityField = value
                Me.RaisePropertyChanged("quality")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>  _
        Public Property refpoint() As String
            Get
                Return Me.refpointField
            End Get
            Set
                Me.refpointField = value
                Me.RaisePropertyChanged("refpoint")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=13)>  _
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
        ''' The Order values run alphabetically by member name from 0 to 24, so a new member placed
        ''' by name shifts the positions of those after it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=14)>  _
        Public Property situation() As Integer
            Get
                Return Me.situationField
            End Get
            Set
                Me.situationField = value
                Me.RaisePropertyChanged("situation")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property situationSpecified() As Boolean
            Get
                Return Me.situationFieldSpecified
            End Get
            Set
                Me.situationFieldSpecified = value
                Me.RaisePropertyChanged("situationSpecified")
            End Set
        End Property

        ''' <summary>
        ''' Together with its Specified flag, this controls whether the measurement time is sent; a
        ''' default Date with the flag False sends nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=15)>  _
        Public Property timeofmeas() As Date
            Get
                Return Me.timeofmeasField
            End Get
            Set
                Me.timeofmeasField = value
                Me.RaisePropertyChanged("timeofmeas")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property timeofmeasSpecified() As Boolean
            Get
                Return Me.timeofmeasFieldSpecified
            End Get
            Set
                Me.timeofmeasFieldSpecified = value
                Me.RaisePropertyChanged("timeofmeasSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=16)>  _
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

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=17)>  _
        Public Property updateuser() As String
            Get
                Return Me.updateuserField
            End Get
            Set
                Me.updateuserField = value
                Me.RaisePropertyChanged("updateuser")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=18)>  _
        Public Property verticaref() As String
            Get
                Return Me.verticarefField
            End Get
            Set
                Me.verticarefField = value
                Me.RaisePropertyChanged("verticaref")
            End Set
        End Property

        ''' <summary>
        ''' Example: waterlevel = 12.5F followed by waterlevelSpecified = True raises two events,
        ''' "waterlevel" then "waterlevelSpecified", and serializes the reading as element 19.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=19)>  _
        Public Property waterlevel() As Single
            Get
                Return Me.waterlevelField
            End Get
            Set
                Me.waterlevelField = value
                Me.RaisePropertyChanged("waterlevel")
            End Set
        End Property

        ''' <summary>
        ''' Clearing this flag after a read removes the element from the next write without touching
        ''' the stored number.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property waterlevelSpecified() As Boolean
            Get
                Return Me.waterlevelFieldSpecified
            End Get
            Set
                Me.waterlevelFieldSpecified = value
                Me.RaisePropertyChanged("waterlevelSpecified")
            End Set
        End Property

        ''' <summary>
        ''' Record number at position 20; an unset flag leaves it out, so a zero here is sent only
        ''' when the flag is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=20)>  _
        Public Property watlevelno() As Integer
            Get
                Return Me.watlevelnoField
            End Get
            Set
                Me.watlevelnoField = value
                Me.RaisePropertyChanged("watlevelno")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property watlevelnoSpecified() As Boolean
            Get
                Return Me.watlevelnoFieldSpecified
            End Get
            Set
                Me.watlevelnoFieldSpecified = value
                Me.RaisePropertyChanged("watlevelnoSpecified")
            End Set
        End Property

        ''' <summary>
        ''' Same Integer-plus-flag pattern as watlevelno; the two are independent, so either can be
        ''' sent without the other.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=21)>  _
        Public Property watlevelroundno() As Integer
            Get
                Return Me.watlevelroundnoField
            End Get
            Set
                Me.watlevelroundnoField = value
                Me.RaisePropertyChanged("watlevelroundno")
            End Set
        End Property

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

        ''' <summary>
        ''' The watlev readings at positions 22 to 24 each carry their own flag, so any subset of
        ''' them can be sent in one record.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=22)>  _
        Public Property watlevgrsu() As Single
            Get
                Return Me.watlevgrsuField
            End Get
            Set
                Me.watlevgrsuField = value
                Me.RaisePropertyChanged("watlevgrsu")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property watlevgrsuSpecified() As Boolean
            Get
                Return Me.watlevgrsuFieldSpecified
            End Get
            Set
                Me.watlevgrsuFieldSpecified = value
                Me.RaisePropertyChanged("watlevgrsuSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=23)>  _
        Public Property watlevmp() As Single
            Get
                Return Me.watlevmpField
            End Get
            Set
                Me.watlevmpField = value
                Me.RaisePropertyChanged("watlevmp")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property watlevmpSpecified() As Boolean
            Get
                Return Me.watlevmpFieldSpecified
            End Get
            Set
                Me.watlevmpFieldSpecified = value
                Me.RaisePropertyChanged("watlevmpSpecified")
            End Set
        End Property

        ''' <summary>
        ''' Last element in the sequence (Order 24); a member added after it needs Order 25 to keep
        ''' XmlSerializer's sequence rule.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=24)>  _
        Public Property watlevmsl() As Single
            Get
                Return Me.watlevmslField
            End Get
            Set
                Me.watlevmslField = value
                Me.RaisePropertyChanged("watlevmsl")
            End Set
        End Property

        ''' <summary>
        ''' Both setters here always notify, so a listener sees a change event even when the value
        ''' is unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property watlevmslSpecified() As Boolean
            Get
                Return Me.watlevmslFieldSpecified
            End Get
            Set
                Me.watlevmslFieldSpecified = value
                Me.RaisePropertyChanged("watlevmslSpecified")
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Same single-child wrapper shape as updateWatLevelPw, here around a wrrWatCourInflu record at
    ''' Order 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class updateWRRWatCourInfluPw
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The property below shares the type's name, wrrWatCourInflu, which VB allows; inside the
        ''' class the member name and the type name resolve by context.
        ''' </summary>
        Private wrrWatCourInfluField As wrrWatCourInflu

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property wrrWatCourInflu() As wrrWatCourInflu
            Get
                Return Me.wrrWatCourInfluField
            End Get
            Set
                Me.wrrWatCourInfluField = value
                Me.RaisePropertyChanged("wrrWatCourInflu")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Carries only an Integer identifier rather than a whole record.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class deleteAdministratorPw
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' No Specified flag is paired with this Integer, so it is always serialized, and an unset
        ''' instance sends 0.
        ''' </summary>
        Private administratoridField As Integer

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property administratorid() As Integer
            Get
                Return Me.administratoridField
            End Get
            Set
                Me.administratoridField = value
                Me.RaisePropertyChanged("administratorid")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Single-child wrapper around a drwSampleRemark record; a Nothing child produces an empty
    ''' wrapper element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class insertDRWSampleRemarkPw
        Implements System.ComponentModel.INotifyPropertyChanged

        Private drwSampleRemarkField As drwSampleRemark

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property drwSampleRemark() As drwSampleRemark
            Get
                Return Me.drwSampleRemarkField
            End Get
            Set
                Me.drwSampleRemarkField = value
                Me.RaisePropertyChanged("drwSampleRemark")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Last wrapper in the namespace, holding one treatmentPlant record at Order 0, built the same
    ''' way as the others.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class insertTreatmentPlantPw
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Assigning a new treatmentPlant replaces the reference and raises "treatmentPlant";
        ''' changes made inside the held object raise no event from this wrapper.
        ''' </summary>
        Private treatmentPlantField As treatmentPlant

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property treatmentPlant() As treatmentPlant
            Get
                Return Me.treatmentPlantField
            End Get
            Set
                Me.treatmentPlantField = value
                Me.RaisePropertyChanged("treatmentPlant")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' The event carries Me as sender, so one handler attached to several wrappers can tell
        ''' which one changed.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

End Namespace
