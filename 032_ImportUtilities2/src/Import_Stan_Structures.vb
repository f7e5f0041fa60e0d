''' <summary>
''' Holds the inputs of an import (a file path, an owning object and a DataSet ready to fill), and
''' defines XML-serializable classes in the Stancode namespace that map code-list messages one
''' element at a time. Each Stancode class keeps its values in private backing fields. It exposes
''' them through properties whose XmlElement Order fixes the element sequence, and every setter
''' raises PropertyChanged so bound views refresh. InformationCodeOccurrenceStructureType nests an
''' array of AdditionalFieldStructureType entries. The list-identifier and version pair recurs at
''' the head of three classes with the same schema data types.
''' </summary>
Public Class ImportStandatDefinition
    Public FilePath As String
    ''' <summary>
    ''' Typed as Object, so any owner can be attached; its members can only be reached late-bound or
    ''' after a cast.
    ''' </summary>
    Public ParentForm As Object
    ''' <summary>
    ''' Created with each instance, so every definition starts with its own empty DataSet, and DSet
    ''' is not Nothing unless a caller assigns Nothing.
    ''' </summary>
    Public DSet As DataSet = New DataSet
End Class
Public Class ImportTab

End Class

Namespace Stancode
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:oio:au:dmu:stancode:1.0.0")>
    Partial Public Class FaultMessageStructureType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Backing fields hold the actual values; the serializer and bindings go through the
        ''' properties below, never through these fields directly.
        ''' </summary>
        Private faultcodeField As FaultCodeType

        Private faultstringField As String

        Private faultactorField As String

        Private detailField As String

        ''' <summary>
        ''' Order values 0 to 3 fix the sequence, so faultcode (0) is written before faultstring (1)
        ''' and must come first when read. XmlSerializer rejects a type where some serialized
        ''' members use Order and others do not, so a new property needs the next number, 4.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property faultcode() As FaultCodeType
            Get
                Return Me.faultcodeField
            End Get
            Set(ByVal value As FaultCodeType)
                Me.faultcodeField = value
                ' Raised on every assignment with no check against the old value, so listeners
                ' also hear about unchanged values and about each element the serializer fills in.
                Me.RaisePropertyChanged("faultcode")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property faultstring() As String
            Get
                Return Me.faultstringField
            End Get
            Set(ByVal value As String)
                Me.faultstringField = value
                Me.RaisePropertyChanged("faultstring")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property faultactor() As String
            Get
                Return Me.faultactorField
            End Get
            Set(ByVal value As String)
                Me.faultactorField = value
                Me.RaisePropertyChanged("faultactor")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property detail() As String
            Get
                Return Me.detailField
            End Get
            Set(ByVal value As String)
                Me.detailField = value
                Me.RaisePropertyChanged("detail")
            End Set
        End Property

        ''' <summary>
        ''' Implementing INotifyPropertyChanged lets data-binding and other observers follow edits
        ''' to any of the four fault properties.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Protected, so only this class raises the event; each setter passes its own property name
        ''' as a literal.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The name string must match the property exactly for bindings to react, so renaming a
            ' property means editing its literal too. With no subscribers, RaiseEvent does
            ' nothing.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:oio:au:dmu:stancode:1.0.0")>
    Partial Public Class CodeListMetadataStructureType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Fifteen backing fields, one for each serialized property, set through the properties in
        ''' Order 0 to 14.
        ''' </summary>
        Private codeListIdentifierField As String

        Private codeListNameField As String

        Private descriptionTextField As String

        Private codeListTypeNameField As CodeListTypeNameType

        Private versionIdentifierField As String

        ''' <summary>
        ''' These Date fields have no Specified companion, so the serializer always writes them,
        ''' giving the default Date value when a date was never set.
        ''' </summary>
        Private creationDateField As Date

        Private applicantIdentificationTextField As String

        Private purposeTextField As String

        Private codeListLastUpdateDateField As Date

        Private metadataLastUpdateDateField As Date

        Private taxonomyDescriptionTextField As String

        Private expertIdentificationTextField As String

        Private additionalDescriptionTextField As String

        Private versionModificationTextField As String

        Private versionCreationDateField As Date

        ''' <summary>
        ''' The schema type is xs:integer but the value is kept as a String, so identifiers of any
        ''' length fit without numeric overflow and no arithmetic is done on them here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=0)>
        Public Property CodeListIdentifier() As String
            Get
                Return Me.codeListIdentifierField
            End Get
            Set(ByVal value As String)
                Me.codeListIdentifierField = value
                ' Like every setter in these classes, this notifies even when the value is
                ' unchanged.
                Me.RaisePropertyChanged("CodeListIdentifier")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property CodeListName() As String
            Get
                Return Me.codeListNameField
            End Get
            Set(ByVal value As String)
                Me.codeListNameField = value
                Me.RaisePropertyChanged("CodeListName")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property DescriptionText() As String
            Get
                Return Me.descriptionTextField
            End Get
            Set(ByVal value As String)
                Me.descriptionTextField = value
                Me.RaisePropertyChanged("DescriptionText")
            End Set
        End Property

        ''' <summary>
        ''' The value is an enumeration, so only names that the enum type defines can be read from
        ''' or written to the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property CodeListTypeName() As CodeListTypeNameType
            Get
                Return Me.codeListTypeNameField
            End Get
            Set(ByVal value As CodeListTypeNameType)
                Me.codeListTypeNameField = value
                Me.RaisePropertyChanged("CodeListTypeName")
            End Set
        End Property

        ''' <summary>
        ''' The schema type is positiveInteger, but the String setter accepts any text; range rules
        ''' come from the XML side, not from this property.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger", Order:=4)>
        Public Property VersionIdentifier() As String
            Get
                Return Me.versionIdentifierField
            End Get
            Set(ByVal value As String)
                Me.versionIdentifierField = value
                Me.RaisePropertyChanged("VersionIdentifier")
            End Set
        End Property

        ''' <summary>
        ''' DataType date writes only the calendar day. Any time part of the Date is dropped on
        ''' write and reads back as midnight.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=5)>
        Public Property CreationDate() As Date
            Get
                Return Me.creationDateField
            End Get
            Set(ByVal value As Date)
                Me.creationDateField = value
                Me.RaisePropertyChanged("CreationDate")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>
        Public Property ApplicantIdentificationText() As String
            Get
                Return Me.applicantIdentificationTextField
            End Get
            Set(ByVal value As String)
                Me.applicantIdentificationTextField = value
                Me.RaisePropertyChanged("ApplicantIdentificationText")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>
        Public Property PurposeText() As String
            Get
                Return Me.purposeTextField
            End Get
            Set(ByVal value As String)
                Me.purposeTextField = value
                Me.RaisePropertyChanged("PurposeText")
            End Set
        End Property

        ''' <summary>
        ''' Same date-only handling as CreationDate; both update dates are written even when never
        ''' assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=8)>
        Public Property CodeListLastUpdateDate() As Date
            Get
                Return Me.codeListLastUpdateDateField
            End Get
            Set(ByVal value As Date)
                Me.codeListLastUpdateDateField = value
                Me.RaisePropertyChanged("CodeListLastUpdateDate")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=9)>
        Public Property MetadataLastUpdateDate() As Date
            Get
                Return Me.metadataLastUpdateDateField
            End Get
            Set(ByVal value As Date)
                Me.metadataLastUpdateDateField = value
                Me.RaisePropertyChanged("MetadataLastUpdateDate")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>
        Public Property TaxonomyDescriptionText() As String
            Get
                Return Me.taxonomyDescriptionTextField
            End Get
            Set(ByVal value As String)
                Me.taxonomyDescriptionTextField = value
                Me.RaisePropertyChanged("TaxonomyDescriptionText")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>
        Public Property ExpertIdentificationText() As String
            Get
                Return Me.expertIdentificationTextField
            End Get
            Set(ByVal value As String)
                Me.expertIdentificationTextField = value
                Me.RaisePropertyChanged("ExpertIdentificationText")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>
        Public Property AdditionalDescriptionText() As String
            Get
                Return Me.additionalDescriptionTextField
            End Get
            Set(ByVal value As String)
                Me.additionalDescriptionTextField = value
                Me.RaisePropertyChanged("AdditionalDescriptionText")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>
        Public Property VersionModificationText() As String
            Get
                Return Me.versionModificationTextField
            End Get
            Set(ByVal value As String)
                Me.versionModificationTextField = value
                Me.RaisePropertyChanged("VersionModificationText")
            End Set
        End Property

        ''' <summary>
        ''' Order 14 is the last position, so a property added to this class takes Order 15 to keep
        ''' the sequence unbroken.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=14)>
        Public Property VersionCreationDate() As Date
            Get
                Return Me.versionCreationDateField
            End Get
            Set(ByVal value As Date)
                Me.versionCreationDateField = value
                Me.RaisePropertyChanged("VersionCreationDate")
            End Set
        End Property

        ''' <summary>
        ''' Lets observers track changes to any of the fifteen metadata properties through one
        ''' event.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The event argument carries only the property name, so a listener must read the
            ' property again to get the new value.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:oio:au:dmu:stancode:1.0.0")>
    Partial Public Class CodelistVersionSelectedStructureType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Holds only the pair of identifiers that picks one version of a code list. The same two
        ''' elements open the metadata and occurrence classes, with matching Order and DataType.
        ''' </summary>
        Private codeListIdentifierField As String

        Private versionIdentifierField As String

        ''' <summary>
        ''' Kept as a String with schema type integer, as in the other classes, so the values
        ''' compare as text, not as numbers.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=0)>
        Public Property CodeListIdentifier() As String
            Get
                Return Me.codeListIdentifierField
            End Get
            Set(ByVal value As String)
                Me.codeListIdentifierField = value
                Me.RaisePropertyChanged("CodeListIdentifier")
            End Set
        End Property

        ''' <summary>
        ''' The schema type is positiveInteger, held as a String like the other version identifiers.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger", Order:=1)>
        Public Property VersionIdentifier() As String
            Get
                Return Me.versionIdentifierField
            End Get
            Set(ByVal value As String)
                Me.versionIdentifierField = value
                Me.RaisePropertyChanged("VersionIdentifier")
            End Set
        End Property

        ''' <summary>
        ''' Same notification pattern as the other Stancode classes: one event, raised from every
        ''' setter.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' No equality check is made before raising, so assigning the same identifier twice
            ' notifies twice.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:oio:au:dmu:stancode:1.0.0")>
    Partial Public Class InformationCodeOccurrenceStructureType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Backing fields for fourteen serialized elements, plus one flag that controls whether the
        ''' optional obsolescence date is written.
        ''' </summary>
        Private codeListIdentifierField As String

        Private versionIdentifierField As String

        Private scCodeField As String

        Private stancodeKeyUniqueIdentifierField As String

        Private descriptionTextField As String

        Private additionalDescriptionTextField As String

        Private obsolescenceDateField As Date

        ''' <summary>
        ''' Pairs with obsolescenceDateField. The date is written only when this flag is True; it is
        ''' False by default, so a new occurrence has no obsolescence element.
        ''' </summary>
        Private obsolescenceDateFieldSpecified As Boolean

        Private scCodeReferenceField As String

        Private stancodeKeyReferenceField As String

        Private referenceTypeNameField As ReferenceTypeNameType

        Private creationDateField As Date

        Private applicantIdentificationTextField As String

        Private lastUpdateDateField As Date

        Private additionalFieldStructureField() As AdditionalFieldStructureType

        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=0)>
        Public Property CodeListIdentifier() As String
            Get
                Return Me.codeListIdentifierField
            End Get
            Set(ByVal value As String)
                Me.codeListIdentifierField = value
                Me.RaisePropertyChanged("CodeListIdentifier")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger", Order:=1)>
        Public Property VersionIdentifier() As String
            Get
                Return Me.versionIdentifierField
            End Get
            Set(ByVal value As String)
                Me.versionIdentifierField = value
                Me.RaisePropertyChanged("VersionIdentifier")
            End Set
        End Property

        ''' <summary>
        ''' The schema type is nonNegativeInteger, so "0" is allowed here, unlike positiveInteger;
        ''' the value is still only text.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", Order:=2)>
        Public Property ScCode() As String
            Get
                Return Me.scCodeField
            End Get
            Set(ByVal value As String)
                Me.scCodeField = value
                Me.RaisePropertyChanged("ScCode")
            End Set
        End Property

        ''' <summary>
        ''' The schema type is integer, held as a String like the other identifiers.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=3)>
        Public Property StancodeKeyUniqueIdentifier() As String
            Get
                Return Me.stancodeKeyUniqueIdentifierField
            End Get
            Set(ByVal value As String)
                Me.stancodeKeyUniqueIdentifierField = value
                Me.RaisePropertyChanged("StancodeKeyUniqueIdentifier")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property DescriptionText() As String
            Get
                Return Me.descriptionTextField
            End Get
            Set(ByVal value As String)
                Me.descriptionTextField = value
                Me.RaisePropertyChanged("DescriptionText")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
        Public Property AdditionalDescriptionText() As String
            Get
                Return Me.additionalDescriptionTextField
            End Get
            Set(ByVal value As String)
                Me.additionalDescriptionTextField = value
                Me.RaisePropertyChanged("AdditionalDescriptionText")
            End Set
        End Property

        ''' <summary>
        ''' Setting only the date is not enough: the element is left out unless
        ''' ObsolescenceDateSpecified is also True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=6)>
        Public Property ObsolescenceDate() As Date
            Get
                Return Me.obsolescenceDateField
            End Get
            Set(ByVal value As Date)
                Me.obsolescenceDateField = value
                Me.RaisePropertyChanged("ObsolescenceDate")
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer pairs any property named
        ''' with the Specified suffix with its base property: on write it emits ObsolescenceDate
        ''' only when this is True, and on read it sets this True when the element is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ObsolescenceDateSpecified() As Boolean
            Get
                Return Me.obsolescenceDateFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.obsolescenceDateFieldSpecified = value
                ' Raises its own change notice, separate from the date's, so a listener sees two
                ' events when a caller sets both.
                Me.RaisePropertyChanged("ObsolescenceDateSpecified")
            End Set
        End Property

        ''' <summary>
        ''' With ScCodeReference, StancodeKeyReference and ReferenceTypeName, this forms a reference
        ''' group at Orders 7 to 9, all written without any Specified flag.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", Order:=7)>
        Public Property ScCodeReference() As String
            Get
                Return Me.scCodeReferenceField
            End Get
            Set(ByVal value As String)
                Me.scCodeReferenceField = value
                Me.RaisePropertyChanged("ScCodeReference")
            End Set
        End Property

        ''' <summary>
        ''' The schema type is nonNegativeInteger, stored as a String like ScCodeReference.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger", Order:=8)>
        Public Property StancodeKeyReference() As String
            Get
                Return Me.stancodeKeyReferenceField
            End Get
            Set(ByVal value As String)
                Me.stancodeKeyReferenceField = value
                Me.RaisePropertyChanged("StancodeKeyReference")
            End Set
        End Property

        ''' <summary>
        ''' Enumeration-typed, so only names defined by the enum type can round-trip through the
        ''' XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>
        Public Property ReferenceTypeName() As ReferenceTypeNameType
            Get
                Return Me.referenceTypeNameField
            End Get
            Set(ByVal value As ReferenceTypeNameType)
                Me.referenceTypeNameField = value
                Me.RaisePropertyChanged("ReferenceTypeName")
            End Set
        End Property

        ''' <summary>
        ''' Date-only serialization, with no Specified flag, so it is written even when unset.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=10)>
        Public Property CreationDate() As Date
            Get
                Return Me.creationDateField
            End Get
            Set(ByVal value As Date)
                Me.creationDateField = value
                Me.RaisePropertyChanged("CreationDate")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>
        Public Property ApplicantIdentificationText() As String
            Get
                Return Me.applicantIdentificationTextField
            End Get
            Set(ByVal value As String)
                Me.applicantIdentificationTextField = value
                Me.RaisePropertyChanged("ApplicantIdentificationText")
            End Set
        End Property

        ''' <summary>
        ''' Same date-only handling and always written, like CreationDate.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date", Order:=12)>
        Public Property LastUpdateDate() As Date
            Get
                Return Me.lastUpdateDateField
            End Get
            Set(ByVal value As Date)
                Me.lastUpdateDateField = value
                Me.RaisePropertyChanged("LastUpdateDate")
            End Set
        End Property

        ''' <summary>
        ''' A named XmlElement on an array writes each entry as a sibling AdditionalFieldStructure
        ''' element with no wrapper element. Nothing or an empty array writes none, and reading
        ''' fills the array in document order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("AdditionalFieldStructure", Order:=13)>
        Public Property AdditionalFieldStructure() As AdditionalFieldStructureType()
            Get
                Return Me.additionalFieldStructureField
            End Get
            Set(ByVal value() As AdditionalFieldStructureType)
                ' The event fires only when the whole array is replaced; changing an entry in
                ' place, or changing a property inside an entry, does not raise it on this object.
                Me.additionalFieldStructureField = value
                Me.RaisePropertyChanged("AdditionalFieldStructure")
            End Set
        End Property

        ''' <summary>
        ''' Observers of an occurrence are told about its own properties only; each nested
        ''' AdditionalFieldStructureType raises its own event.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The property-name literals in this class must stay in step with the fifteen property
            ' names, including ObsolescenceDateSpecified.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:oio:au:dmu:stancode:1.0.0")>
    Partial Public Class AdditionalFieldStructureType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Each entry is a name, a type code and text content, written in that Order, 0 to 2,
        ''' inside every AdditionalFieldStructure element.
        ''' </summary>
        Private fieldNameField As String

        Private fieldTypeCodeField As FieldTypeCodeType

        Private fieldContentTextField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property FieldName() As String
            Get
                Return Me.fieldNameField
            End Get
            Set(ByVal value As String)
                Me.fieldNameField = value
                Me.RaisePropertyChanged("FieldName")
            End Set
        End Property

        ''' <summary>
        ''' Enumeration-typed; the text in FieldContentText is stored as a String whatever type code
        ''' is given, so nothing here checks that the two agree.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property FieldTypeCode() As FieldTypeCodeType
            Get
                Return Me.fieldTypeCodeField
            End Get
            Set(ByVal value As FieldTypeCodeType)
                Me.fieldTypeCodeField = value
                Me.RaisePropertyChanged("FieldTypeCode")
            End Set
        End Property

        ''' <summary>
        ''' Content is kept as plain text with no DataType, so any string, including an empty one,
        ''' is written as it is.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property FieldContentText() As String
            Get
                Return Me.fieldContentTextField
            End Get
            Set(ByVal value As String)
                Me.fieldContentTextField = value
                Me.RaisePropertyChanged("FieldContentText")
            End Set
        End Property

        ''' <summary>
        ''' Separate from the parent occurrence's event, so a listener on the occurrence does not
        ''' hear edits to these fields.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Sends the sender and property name, the same pattern used in every Stancode class.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
