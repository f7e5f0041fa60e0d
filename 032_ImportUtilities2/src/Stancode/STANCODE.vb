' Three XML-serializable record types describe entries in a code list under the
' urn:oio:au:dmu:stancode:1.0.0 namespace: a reference occurrence with an alternative code, a name
' occurrence with a species name, author and obsolescence date, and a sub-list member. All three
' begin with the same six identifier elements in the same order, then add their own fields and
' close with creation and last-update dates. Every setter stores the value and then raises
' PropertyChanged with the property's name, so observers see each assignment. That includes
' assignments XmlSerializer makes through the setters while it fills an instance during
' deserialization. The types share no state; each instance owns its own fields.
Imports System
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Windows
Imports Utilities
Imports DBUtilities

#Region "New STANCODE Structure"

Namespace Stancode


    ''' <summary>
    ''' Reference occurrence: the six shared identifier elements at Order 0 to 5, then
    ''' AlternativeCode and AlternativeTypeName at 6 and 7, then the two dates at 8 and 9. XmlType
    ''' puts the type in the stancode namespace, so a document has to use that namespace for
    ''' XmlSerializer to match it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0")>  _
    Public Class ReferenceOccurrenceStructureType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Held as String although the schema type is positiveInteger, so the CLR type itself does
        ''' not limit it to digits or to values above zero.
        ''' </summary>
        Private helpListIdentifierField As String

        Private versionIdentifierField As String

        ''' <summary>
        ''' The schema type here is integer rather than positiveInteger, so zero and negative values
        ''' are within its range, unlike the identifiers on either side.
        ''' </summary>
        Private codeListIdentifierField As String

        Private codeListVersionIdentifierField As String

        ''' <summary>
        ''' nonNegativeInteger, so 0 is in range here, while positiveInteger on HelpListIdentifier
        ''' excludes it.
        ''' </summary>
        Private scCodeField As String

        Private stancodeKeyReferenceField As String

        Private alternativeCodeField As String

        ''' <summary>
        ''' Serialized as the element at Order 7, directly after AlternativeCode.
        ''' </summary>
        Private alternativeTypeNameField As AlternativeTypeNameType

        ''' <summary>
        ''' Date is a value type with no companion Specified member, so XmlSerializer always writes
        ''' this element. An instance whose date was never set writes Date.MinValue, that is
        ''' 0001-01-01.
        ''' </summary>
        Private creationDateField As Date

        Private lastUpdateDateField As Date

        ''' <summary>
        ''' Once any member carries Order, XmlSerializer requires every serialized member of the
        ''' class to carry one. These numbers therefore fix the exact element sequence, both for
        ''' output and for what input must follow.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger", Order:=0)>  _
        Public Property HelpListIdentifier() As String
            Get
                Return Me.helpListIdentifierField
            End Get
            Set
                ' The field is stored before the event is raised, so a handler that reads
                ' HelpListIdentifier already sees the new value.
                Me.helpListIdentifierField = value
                ' There is no equality check, so assigning the value the property already holds
                ' still raises PropertyChanged.
                Me.RaisePropertyChanged("HelpListIdentifier")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger", Order:=1)>  _
        Public Property VersionIdentifier() As String
            Get
                Return Me.versionIdentifierField
            End Get
            Set
                Me.versionIdentifierField = value
                Me.RaisePropertyChanged("VersionIdentifier")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=2)>  _
        Public Property CodeListIdentifier() As String
            Get
                Return Me.codeListIdentifierField
            End Get
            Set
                Me.codeListIdentifierField = value
                Me.RaisePropertyChanged("CodeListIdentifier")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger", Order:=3)>  _
        Public Property CodeListVersionIdentifier() As String
            Get
                Return Me.codeListVersionIdentifierField
            End Get
            Set
                Me.codeListVersionIdentifierField = value
                Me.RaisePropertyChanged("CodeListVersionIdentifier")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", Order:=4)>  _
        Public Property ScCode() As String
            Get
                Return Me.scCodeField
            End Get
            Set
                Me.scCodeField = value
                Me.RaisePropertyChanged("ScCode")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", Order:=5)>  _
        Public Property StancodeKeyReference() As String
            Get
                Return Me.stancodeKeyReferenceField
            End Get
            Set
                Me.stancodeKeyReferenceField = value
                Me.RaisePropertyChanged("StancodeKeyReference")
            End Set
        End Property

        ''' <summary>
        ''' No DataType is given, so this is written as a plain xs:string and any text is accepted.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property AlternativeCode() As String
            Get
                Return Me.alternativeCodeField
            End Get
            Set
                Me.alternativeCodeField = value
                Me.RaisePropertyChanged("AlternativeCode")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property AlternativeTypeName() As AlternativeTypeNameType
            Get
                Return Me.alternativeTypeNameField
            End Get
            Set
                Me.alternativeTypeNameField = value
                Me.RaisePropertyChanged("AlternativeTypeName")
            End Set
        End Property

        ''' <summary>
        ''' DataType date makes XmlSerializer write only the calendar date. A value of 14:30 on some
        ''' day comes back after a round trip as midnight of that same day.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=8)>  _
        Public Property CreationDate() As Date
            Get
                Return Me.creationDateField
            End Get
            Set
                Me.creationDateField = value
                Me.RaisePropertyChanged("CreationDate")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=9)>  _
        Public Property LastUpdateDate() As Date
            Get
                Return Me.lastUpdateDateField
            End Get
            Set
                Me.lastUpdateDateField = value
                Me.RaisePropertyChanged("LastUpdateDate")
            End Set
        End Property

        ''' <summary>
        ''' Handlers receive the instance as sender and the changed property's name. Each class
        ''' declares its own event rather than sharing one.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Protected, so a derived class can raise the event for its own properties. The names are
        ''' passed as string literals, so renaming a property without updating its literal leaves
        ''' listeners with a name that no longer exists.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' In Visual Basic, RaiseEvent with no attached handlers does nothing, so setters work
            ' on instances nobody observes.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Name occurrence: the same six leading identifiers as the reference type, then SpeciesName,
    ''' NameTypeName and AuthorName at Order 6 to 8, then three dates at 9 to 11.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0")>  _
    Public Class NameOccurrenceStructureType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private helpListIdentifierField As String

        Private versionIdentifierField As String

        Private codeListIdentifierField As String

        Private codeListVersionIdentifierField As String

        Private scCodeField As String

        Private stancodeKeyReferenceField As String

        ''' <summary>
        ''' Free text, written as xs:string with no length or pattern applied here.
        ''' </summary>
        Private speciesNameField As String

        Private nameTypeNameField As NameTypeNameType

        Private authorNameField As String

        ''' <summary>
        ''' Not Nullable, so an instance with no obsolescence date still writes Date.MinValue. A
        ''' reader can tell "no date" apart only by that value.
        ''' </summary>
        Private obsolescenceDateField As Date

        Private creationDateField As Date

        Private lastUpdateDateField As Date

        ''' <summary>
        ''' Same element name, type and position as in the other two classes, so code handling the
        ''' shared identifiers can treat all three alike.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger", Order:=0)>  _
        Public Property HelpListIdentifier() As String
            Get
                Return Me.helpListIdentifierField
            End Get
            Set
                Me.helpListIdentifierField = value
                Me.RaisePropertyChanged("HelpListIdentifier")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger", Order:=1)>  _
        Public Property VersionIdentifier() As String
            Get
                Return Me.versionIdentifierField
            End Get
            Set
                Me.versionIdentifierField = value
                Me.RaisePropertyChanged("VersionIdentifier")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=2)>  _
        Public Property CodeListIdentifier() As String
            Get
                Return Me.codeListIdentifierField
            End Get
            Set
                Me.codeListIdentifierField = value
                Me.RaisePropertyChanged("CodeListIdentifier")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger", Order:=3)>  _
        Public Property CodeListVersionIdentifier() As String
            Get
                Return Me.codeListVersionIdentifierField
            End Get
            Set
                Me.codeListVersionIdentifierField = value
                Me.RaisePropertyChanged("CodeListVersionIdentifier")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", Order:=4)>  _
        Public Property ScCode() As String
            Get
                Return Me.scCodeField
            End Get
            Set
                Me.scCodeField = value
                Me.RaisePropertyChanged("ScCode")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", Order:=5)>  _
        Public Property StancodeKeyReference() As String
            Get
                Return Me.stancodeKeyReferenceField
            End Get
            Set
                Me.stancodeKeyReferenceField = value
                Me.RaisePropertyChanged("StancodeKeyReference")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property SpeciesName() As String
            Get
                Return Me.speciesNameField
            End Get
            Set
                Me.speciesNameField = value
                Me.RaisePropertyChanged("SpeciesName")
            End Set
        End Property

        ''' <summary>
        ''' Element at Order 7, between SpeciesName and AuthorName.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property NameTypeName() As NameTypeNameType
            Get
                Return Me.nameTypeNameField
            End Get
            Set
                Me.nameTypeNameField = value
                Me.RaisePropertyChanged("NameTypeName")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property AuthorName() As String
            Get
                Return Me.authorNameField
            End Get
            Set
                Me.authorNameField = value
                Me.RaisePropertyChanged("AuthorName")
            End Set
        End Property

        ''' <summary>
        ''' At Order 9, this date comes before CreationDate and LastUpdateDate in the XML, so input
        ''' with the three dates in another order does not fit this sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=9)>  _
        Public Property ObsolescenceDate() As Date
            Get
                Return Me.obsolescenceDateField
            End Get
            Set
                Me.obsolescenceDateField = value
                Me.RaisePropertyChanged("ObsolescenceDate")
            End Set
        End Property

        ''' <summary>
        ''' CreationDate sits at Order 10 here but at 8 in the reference type. Position alone, after
        ''' the first six elements, does not identify a field across these classes.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=10)>  _
        Public Property CreationDate() As Date
            Get
                Return Me.creationDateField
            End Get
            Set
                Me.creationDateField = value
                Me.RaisePropertyChanged("CreationDate")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=11)>  _
        Public Property LastUpdateDate() As Date
            Get
                Return Me.lastUpdateDateField
            End Get
            Set
                Me.lastUpdateDateField = value
                Me.RaisePropertyChanged("LastUpdateDate")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Same behavior as the reference type's helper: every setter in this class funnels through
        ''' it with its own property name.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Sub-list member: only the six shared identifiers, followed directly by the two dates at
    ''' Order 6 and 7, with no type-specific fields between them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0")>  _
    Public Class SubCodeListMemberStructureType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Held as String, so the positiveInteger range is not enforced by this field's type.
        ''' </summary>
        Private helpListIdentifierField As String

        Private versionIdentifierField As String

        ''' <summary>
        ''' integer in the schema here as well, matching the other two classes.
        ''' </summary>
        Private codeListIdentifierField As String

        Private codeListVersionIdentifierField As String

        ''' <summary>
        ''' nonNegativeInteger, so 0 is in range, as in the other classes.
        ''' </summary>
        Private scCodeField As String

        Private stancodeKeyReferenceField As String

        ''' <summary>
        ''' Defaults to Date.MinValue and is always written, since no Specified member exists for
        ''' it.
        ''' </summary>
        Private creationDateField As Date

        Private lastUpdateDateField As Date

        ''' <summary>
        ''' The Order values run from 0 to 7 with no gaps, one for each field of this class.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger", Order:=0)>  _
        Public Property HelpListIdentifier() As String
            Get
                Return Me.helpListIdentifierField
            End Get
            Set
                Me.helpListIdentifierField = value
                Me.RaisePropertyChanged("HelpListIdentifier")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger", Order:=1)>  _
        Public Property VersionIdentifier() As String
            Get
                Return Me.versionIdentifierField
            End Get
            Set
                Me.versionIdentifierField = value
                Me.RaisePropertyChanged("VersionIdentifier")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=2)>  _
        Public Property CodeListIdentifier() As String
            Get
                Return Me.codeListIdentifierField
            End Get
            Set
                Me.codeListIdentifierField = value
                Me.RaisePropertyChanged("CodeListIdentifier")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger", Order:=3)>  _
        Public Property CodeListVersionIdentifier() As String
            Get
                Return Me.codeListVersionIdentifierField
            End Get
            Set
                Me.codeListVersionIdentifierField = value
                Me.RaisePropertyChanged("CodeListVersionIdentifier")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", Order:=4)>  _
        Public Property ScCode() As String
            Get
                Return Me.scCodeField
            End Get
            Set
                Me.scCodeField = value
                Me.RaisePropertyChanged("ScCode")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", Order:=5)>  _
        Public Property StancodeKeyReference() As String
            Get
                Return Me.stancodeKeyReferenceField
            End Get
            Set
                Me.stancodeKeyReferenceField = value
                Me.RaisePropertyChanged("StancodeKeyReference")
            End Set
        End Property

        ''' <summary>
        ''' Order 6 here, because no type-specific elements come between the identifiers and the
        ''' dates in this class.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=6)>  _
        Public Property CreationDate() As Date
            Get
                Return Me.creationDateField
            End Get
            Set
                Me.creationDateField = value
                Me.RaisePropertyChanged("CreationDate")
            End Set
        End Property

        ''' <summary>
        ''' Only the date part is serialized, so a time of day set on LastUpdateDate is lost when
        ''' the instance is written and read back.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=7)>  _
        Public Property LastUpdateDate() As Date
            Get
                Return Me.lastUpdateDateField
            End Get
            Set
                Me.lastUpdateDateField = value
                Me.RaisePropertyChanged("LastUpdateDate")
            End Set
        End Property

        ''' <summary>
        ''' Raised on every property assignment, including those made while an instance is being
        ''' deserialized.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Each call creates a new PropertyChangedEventArgs carrying the name passed in; the
            ' value itself is not included in the event.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class


End Namespace

#End Region
