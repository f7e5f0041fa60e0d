' Four classes define XML shapes that XmlSerializer reads and writes: species code occurrences,
' value code occurrences, help list metadata, and a selected help list version. Each public
' property maps to one child element, and its Order value fixes where that element sits in the
' sequence. Each setter stores the value and then raises PropertyChanged through the class's own
' RaisePropertyChanged, so bound views see every assignment, including those made while
' deserializing. The classes hold no references to each other. The two occurrence types repeat the
' CodeListIdentifier, ScCode, StancodeKeyUniqueIdentifier and LastUpdateDate elements, and the
' help list types repeat HelpListIdentifier and VersionIdentifier.
Namespace Stancode

    ''' <summary>
    ''' XmlType places this type's elements in the stancode namespace, so a reader must use that
    ''' same namespace URI or the elements will not bind. DebuggerStepThrough makes the debugger
    ''' step over these accessors. The class's only link to another type is the
    ''' AdditionalFieldStructureType array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
    System.SerializableAttribute(),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0")>
    Public Class SpeciesCodeOccurrenceStructureType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The private backing fields are not written by XmlSerializer, which works through the
        ''' public read/write properties below. They start as Nothing, or as the default for value
        ''' types, until a setter or the deserializer assigns them.
        ''' </summary>
        Private codeListIdentifierField As String

        Private versionIdentifierField As String

        Private scCodeField As String

        Private taxonomyCodeField As String

        Private stancodeKeyUniqueIdentifierField As String

        Private latinNameField As String

        Private scCodeReferenceField As String

        Private stancodeKeyReferenceField As String

        ''' <summary>
        ''' This field is set only through ReferenceTypeName, which is serialized as the ninth
        ''' element (Order 8).
        ''' </summary>
        Private referenceTypeNameField As ReferenceTypeNameType

        Private authorNameField As String

        ''' <summary>
        ''' Date is a value type, so before assignment this field holds Date.MinValue rather than
        ''' Nothing.
        ''' </summary>
        Private creationDateField As Date

        Private applicantIdentificationTextField As String

        Private lastUpdateDateField As Date

        Private parentReferenceField As String

        Private parentStancodeKeyReferenceField As String

        ''' <summary>
        ''' This field stays Nothing until AdditionalFieldStructure is assigned, so callers must
        ''' check it for Nothing before reading its Length.
        ''' </summary>
        Private additionalFieldStructureField() As AdditionalFieldStructureType

        ''' <summary>
        ''' DataType "integer" on a String property keeps the element's text as it appears. The
        ''' property therefore puts no .NET integer range on the digits, and a leading minus sign is
        ''' allowed by the schema type. Order 0 makes this the first child element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=0)>
        Public Property CodeListIdentifier() As String
            Get
                Return Me.codeListIdentifierField
            End Get
            Set
                Me.codeListIdentifierField = Value
                ' The field is assigned before the event is raised, so handlers that read
                ' CodeListIdentifier see the new value. No equality check is made, so setting the
                ' same value again still raises the event.
                Me.RaisePropertyChanged("CodeListIdentifier")
            End Set
        End Property

        ''' <summary>
        ''' positiveInteger excludes zero in the schema. The property itself stores any string it is
        ''' given, so range checks happen outside this class.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger", Order:=1)>
        Public Property VersionIdentifier() As String
            Get
                Return Me.versionIdentifierField
            End Get
            Set
                Me.versionIdentifierField = Value
                Me.RaisePropertyChanged("VersionIdentifier")
            End Set
        End Property

        ''' <summary>
        ''' nonNegativeInteger allows zero, unlike VersionIdentifier. Keeping the value as text also
        ''' keeps any leading zeros that appear in the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", Order:=2)>
        Public Property ScCode() As String
            Get
                Return Me.scCodeField
            End Get
            Set
                Me.scCodeField = Value
                Me.RaisePropertyChanged("ScCode")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", Order:=3)>
        Public Property TaxonomyCode() As String
            Get
                Return Me.taxonomyCodeField
            End Get
            Set
                Me.taxonomyCodeField = Value
                Me.RaisePropertyChanged("TaxonomyCode")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=4)>
        Public Property StancodeKeyUniqueIdentifier() As String
            Get
                Return Me.stancodeKeyUniqueIdentifierField
            End Get
            Set
                Me.stancodeKeyUniqueIdentifierField = Value
                Me.RaisePropertyChanged("StancodeKeyUniqueIdentifier")
            End Set
        End Property

        ''' <summary>
        ''' No DataType is given, so LatinName is an ordinary xs:string element, and a Nothing value
        ''' means the element is left out when writing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
        Public Property LatinName() As String
            Get
                Return Me.latinNameField
            End Get
            Set
                Me.latinNameField = Value
                Me.RaisePropertyChanged("LatinName")
            End Set
        End Property

        ''' <summary>
        ''' ScCodeReference and StancodeKeyReference (Orders 6 and 7) use the same
        ''' nonNegativeInteger text form as ScCode and TaxonomyCode.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", Order:=6)>
        Public Property ScCodeReference() As String
            Get
                Return Me.scCodeReferenceField
            End Get
            Set
                Me.scCodeReferenceField = Value
                Me.RaisePropertyChanged("ScCodeReference")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", Order:=7)>
        Public Property StancodeKeyReference() As String
            Get
                Return Me.stancodeKeyReferenceField
            End Get
            Set
                Me.stancodeKeyReferenceField = Value
                Me.RaisePropertyChanged("StancodeKeyReference")
            End Set
        End Property

        ''' <summary>
        ''' The element's content comes from however ReferenceTypeNameType is mapped by the
        ''' serializer. The setter raises its notification just as the String properties do.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>
        Public Property ReferenceTypeName() As ReferenceTypeNameType
            Get
                Return Me.referenceTypeNameField
            End Get
            Set
                Me.referenceTypeNameField = Value
                Me.RaisePropertyChanged("ReferenceTypeName")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>
        Public Property AuthorName() As String
            Get
                Return Me.authorNameField
            End Get
            Set
                Me.authorNameField = Value
                Me.RaisePropertyChanged("AuthorName")
            End Set
        End Property

        ''' <summary>
        ''' DataType "date" makes XmlSerializer write only the calendar date. A value assigned with
        ''' a time of day comes back as midnight of that same day after a round trip.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=10)>
        Public Property CreationDate() As Date
            Get
                Return Me.creationDateField
            End Get
            Set
                Me.creationDateField = Value
                Me.RaisePropertyChanged("CreationDate")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>
        Public Property ApplicantIdentificationText() As String
            Get
                Return Me.applicantIdentificationTextField
            End Get
            Set
                Me.applicantIdentificationTextField = Value
                Me.RaisePropertyChanged("ApplicantIdentificationText")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=12)>
        Public Property LastUpdateDate() As Date
            Get
                Return Me.lastUpdateDateField
            End Get
            Set
                Me.lastUpdateDateField = Value
                Me.RaisePropertyChanged("LastUpdateDate")
            End Set
        End Property

        ''' <summary>
        ''' ParentReference and ParentStancodeKeyReference (Orders 13 and 14) follow the same
        ''' nonNegativeInteger text rules as the other reference elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", Order:=13)>
        Public Property ParentReference() As String
            Get
                Return Me.parentReferenceField
            End Get
            Set
                Me.parentReferenceField = Value
                Me.RaisePropertyChanged("ParentReference")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", Order:=14)>
        Public Property ParentStancodeKeyReference() As String
            Get
                Return Me.parentStancodeKeyReferenceField
            End Get
            Set
                Me.parentStancodeKeyReferenceField = Value
                Me.RaisePropertyChanged("ParentStancodeKeyReference")
            End Set
        End Property

        ''' <summary>
        ''' Naming the element on an array property makes each item a repeated sibling element
        ''' called AdditionalFieldStructure, with no wrapper element. For example, an array of three
        ''' items is written as three consecutive elements after ParentStancodeKeyReference, and a
        ''' Nothing array is written as none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("AdditionalFieldStructure", Order:=15)>
        Public Property AdditionalFieldStructure() As AdditionalFieldStructureType()
            Get
                Return Me.additionalFieldStructureField
            End Get
            Set
                ' Only the array reference is stored. Replacing an item inside the array later
                ' does not raise PropertyChanged, because only assigning the whole property
                ' reaches this setter.
                Me.additionalFieldStructureField = Value
                Me.RaisePropertyChanged("AdditionalFieldStructure")
            End Set
        End Property

        ''' <summary>
        ''' This event backs INotifyPropertyChanged. It is raised only through RaisePropertyChanged,
        ''' which passes the property name as a string literal, so renaming a property means
        ''' updating that literal too.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so a setter called with no
        ''' listeners costs only the field write. Handlers run synchronously on the setter's thread
        ''' before the setter returns. It is Protected so that derived classes can raise
        ''' notifications for their own properties.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' The value code occurrence shape is a flat six-element record in the same namespace. It has
    ''' no array or nested types, so every element appears at most once.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
    System.SerializableAttribute(),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0")>
    Public Class ValueCodeOccurrenceStructureType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private codeListIdentifierField As String

        Private scCodeField As String

        Private stancodeKeyUniqueIdentifierField As String

        Private descriptionTextField As String

        Private additionalDescriptionTextField As String

        Private lastUpdateDateField As Date

        ''' <summary>
        ''' Order numbers restart at 0 in each class. CodeListIdentifier comes first here just as it
        ''' does in SpeciesCodeOccurrenceStructureType, keeping the same integer text form.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=0)>
        Public Property CodeListIdentifier() As String
            Get
                Return Me.codeListIdentifierField
            End Get
            Set
                Me.codeListIdentifierField = Value
                Me.RaisePropertyChanged("CodeListIdentifier")
            End Set
        End Property

        ''' <summary>
        ''' ScCode is second here (Order 1) but third in the species type (Order 2), because the
        ''' species type inserts VersionIdentifier before it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", Order:=1)>
        Public Property ScCode() As String
            Get
                Return Me.scCodeField
            End Get
            Set
                Me.scCodeField = Value
                Me.RaisePropertyChanged("ScCode")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=2)>
        Public Property StancodeKeyUniqueIdentifier() As String
            Get
                Return Me.stancodeKeyUniqueIdentifierField
            End Get
            Set
                Me.stancodeKeyUniqueIdentifierField = Value
                Me.RaisePropertyChanged("StancodeKeyUniqueIdentifier")
            End Set
        End Property

        ''' <summary>
        ''' DescriptionText and AdditionalDescriptionText are plain strings. A Nothing value means
        ''' the element is omitted on write, while an empty string still produces an empty element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property DescriptionText() As String
            Get
                Return Me.descriptionTextField
            End Get
            Set
                Me.descriptionTextField = Value
                Me.RaisePropertyChanged("DescriptionText")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property AdditionalDescriptionText() As String
            Get
                Return Me.additionalDescriptionTextField
            End Get
            Set
                Me.additionalDescriptionTextField = Value
                Me.RaisePropertyChanged("AdditionalDescriptionText")
            End Set
        End Property

        ''' <summary>
        ''' LastUpdateDate is the last element and is always written because Date cannot be Nothing.
        ''' An unset value is written as the date part of Date.MinValue.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=5)>
        Public Property LastUpdateDate() As Date
            Get
                Return Me.lastUpdateDateField
            End Get
            Set
                Me.lastUpdateDateField = Value
                Me.RaisePropertyChanged("LastUpdateDate")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' The help list metadata shape has sixteen elements (Orders 0 to 15) describing one help list
    ''' version. It holds four separate Date values, each serialized as a date-only element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
    System.SerializableAttribute(),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0")>
    Public Class HelpListMetadataStructureType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private helpListIdentifierField As String

        Private helpListNameField As String

        ''' <summary>
        ''' Like ReferenceTypeName in the species type, this typed field is exposed only through
        ''' HelpListTypeName at Order 2.
        ''' </summary>
        Private helpListTypeNameField As HelpListTypeNameType

        Private creationDateField As Date

        Private applicantIdentificationTextField As String

        Private purposeTextField As String

        Private versionIdentifierField As String

        Private descriptionTextField As String

        Private updateResponsibleIdentificationTextField As String

        Private codeListReferenceField As String

        Private codeListVersionIdentifierField As String

        Private helpListLastUpdateDateField As Date

        Private metadataLastUpdateDateField As Date

        Private additionalDescriptionTextField As String

        Private versionModificationTextField As String

        Private versionCreationDateField As Date

        ''' <summary>
        ''' HelpListIdentifier and VersionIdentifier (Orders 0 and 6) use the same element names and
        ''' positiveInteger type as HelplistVersionSelectedStructureType, where they are the only
        ''' two elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger", Order:=0)>
        Public Property HelpListIdentifier() As String
            Get
                Return Me.helpListIdentifierField
            End Get
            Set
                Me.helpListIdentifierField = Value
                Me.RaisePropertyChanged("HelpListIdentifier")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property HelpListName() As String
            Get
                Return Me.helpListNameField
            End Get
            Set
                Me.helpListNameField = Value
                Me.RaisePropertyChanged("HelpListName")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property HelpListTypeName() As HelpListTypeNameType
            Get
                Return Me.helpListTypeNameField
            End Get
            Set
                Me.helpListTypeNameField = Value
                Me.RaisePropertyChanged("HelpListTypeName")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=3)>
        Public Property CreationDate() As Date
            Get
                Return Me.creationDateField
            End Get
            Set
                Me.creationDateField = Value
                Me.RaisePropertyChanged("CreationDate")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property ApplicantIdentificationText() As String
            Get
                Return Me.applicantIdentificationTextField
            End Get
            Set
                Me.applicantIdentificationTextField = Value
                Me.RaisePropertyChanged("ApplicantIdentificationText")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
        Public Property PurposeText() As String
            Get
                Return Me.purposeTextField
            End Get
            Set
                Me.purposeTextField = Value
                Me.RaisePropertyChanged("PurposeText")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger", Order:=6)>
        Public Property VersionIdentifier() As String
            Get
                Return Me.versionIdentifierField
            End Get
            Set
                Me.versionIdentifierField = Value
                Me.RaisePropertyChanged("VersionIdentifier")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>
        Public Property DescriptionText() As String
            Get
                Return Me.descriptionTextField
            End Get
            Set
                Me.descriptionTextField = Value
                Me.RaisePropertyChanged("DescriptionText")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>
        Public Property UpdateResponsibleIdentificationText() As String
            Get
                Return Me.updateResponsibleIdentificationTextField
            End Get
            Set
                Me.updateResponsibleIdentificationTextField = Value
                Me.RaisePropertyChanged("UpdateResponsibleIdentificationText")
            End Set
        End Property

        ''' <summary>
        ''' CodeListReference uses "integer" rather than positiveInteger. The schema type allows
        ''' zero or negative text here, while CodeListVersionIdentifier next to it does not.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=9)>
        Public Property CodeListReference() As String
            Get
                Return Me.codeListReferenceField
            End Get
            Set
                Me.codeListReferenceField = Value
                Me.RaisePropertyChanged("CodeListReference")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger", Order:=10)>
        Public Property CodeListVersionIdentifier() As String
            Get
                Return Me.codeListVersionIdentifierField
            End Get
            Set
                Me.codeListVersionIdentifierField = Value
                Me.RaisePropertyChanged("CodeListVersionIdentifier")
            End Set
        End Property

        ''' <summary>
        ''' HelpListLastUpdateDate and MetadataLastUpdateDate are separate elements, so a change to
        ''' one does not move the other. Both drop any time of day on serialization.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=11)>
        Public Property HelpListLastUpdateDate() As Date
            Get
                Return Me.helpListLastUpdateDateField
            End Get
            Set
                Me.helpListLastUpdateDateField = Value
                Me.RaisePropertyChanged("HelpListLastUpdateDate")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=12)>
        Public Property MetadataLastUpdateDate() As Date
            Get
                Return Me.metadataLastUpdateDateField
            End Get
            Set
                Me.metadataLastUpdateDateField = Value
                Me.RaisePropertyChanged("MetadataLastUpdateDate")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>
        Public Property AdditionalDescriptionText() As String
            Get
                Return Me.additionalDescriptionTextField
            End Get
            Set
                Me.additionalDescriptionTextField = Value
                Me.RaisePropertyChanged("AdditionalDescriptionText")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=14)>
        Public Property VersionModificationText() As String
            Get
                Return Me.versionModificationTextField
            End Get
            Set
                Me.versionModificationTextField = Value
                Me.RaisePropertyChanged("VersionModificationText")
            End Set
        End Property

        ''' <summary>
        ''' VersionCreationDate is the final element. It is separate from CreationDate at Order 3,
        ''' and both are written even when unset.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=15)>
        Public Property VersionCreationDate() As Date
            Get
                Return Me.versionCreationDateField
            End Get
            Set
                Me.versionCreationDateField = Value
                Me.RaisePropertyChanged("VersionCreationDate")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' The selected version shape carries just a help list identifier and a version identifier,
    ''' both positiveInteger text. It has no dates or nested data.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
    System.SerializableAttribute(),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0")>
    Public Class HelplistVersionSelectedStructureType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private helpListIdentifierField As String

        Private versionIdentifierField As String

        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger", Order:=0)>
        Public Property HelpListIdentifier() As String
            Get
                Return Me.helpListIdentifierField
            End Get
            Set
                Me.helpListIdentifierField = Value
                Me.RaisePropertyChanged("HelpListIdentifier")
            End Set
        End Property

        ''' <summary>
        ''' Both of this class's elements are held as strings, so any comparison with
        ''' HelpListMetadataStructureType values compares text. For example, "7" and "07" differ as
        ''' strings.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger", Order:=1)>
        Public Property VersionIdentifier() As String
            Get
                Return Me.versionIdentifierField
            End Get
            Set
                Me.versionIdentifierField = Value
                Me.RaisePropertyChanged("VersionIdentifier")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' This class uses the same notify-after-assign pattern as the other three, and the event
        ''' fires even when the new value equals the old one.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

End Namespace
