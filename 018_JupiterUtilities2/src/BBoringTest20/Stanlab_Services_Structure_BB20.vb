' Declares the SOAP data contracts for a lab-analysis and borehole service: two wrapped message
' contracts for saving and searching results, the XML-serializable criteria types the search
' message nests, and borehole update, update-response and delete structures. A request message is
' built either with the empty constructor and later field assignments, or with the full
' constructor, which copies each argument into the field of the same name. Each body member is
' written in the sequence given by its Order value. The XML types keep their data in private
' backing fields behind properties, and every setter stores the value and then raises
' PropertyChanged with that property's name. No member checks, copies or defaults its input, so
' arrays and nested objects are held by reference and Nothing is accepted everywhere.
Namespace BBoringTest20


    ''' <summary>
    ''' The message is wrapped, so the three body members are written as children of one
    ''' SaveResultsRequest element in the service namespace, in Order 0, 1, 2, instead of as
    ''' separate top-level body parts.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),
     System.ServiceModel.MessageContractAttribute(WrapperName:="SaveResultsRequest", WrapperNamespace:="urn:oio:miljoeportal:stanlab:1.0.0", IsWrapped:=True)>
    Public Class SaveResultsRequest

        ''' <summary>
        ''' Order 0 makes SystemText the first child of the wrapper, with AnalysisTypeText following
        ''' at Order 1.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=0)>
        Public SystemText As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=1)>
        Public AnalysisTypeText As String

        ''' <summary>
        ''' XmlElementAttribute on the array writes each item as its own repeated AnalysisStructure
        ''' element directly inside the wrapper, with no container element around them. A Nothing
        ''' array and an empty array both produce no elements, so the receiver cannot tell the two
        ''' apart.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=2),
         System.Xml.Serialization.XmlElementAttribute("AnalysisStructure")>
        Public AnalysisStructure() As AnalysisStructureType

        ''' <summary>
        ''' Leaves all three fields Nothing so that a caller, or the serializer on receipt, can fill
        ''' them one at a time.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Stores the array reference as given, so later changes the caller makes to that array
        ''' still appear in the message when it is sent.
        ''' </summary>
        Public Sub New(ByVal SystemText As String, ByVal AnalysisTypeText As String, ByVal AnalysisStructure() As AnalysisStructureType)
            MyBase.New()
            Me.SystemText = SystemText
            Me.AnalysisTypeText = AnalysisTypeText
            Me.AnalysisStructure = AnalysisStructure
        End Sub
    End Class

    ''' <summary>
    ''' Search criteria that identify a party by up to three lists of identifiers. Each list
    ''' serializes as repeated elements in Order 0 to 2, and the first list uses a different
    ''' namespace from the other two.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0")>
    Public Class FindExecutorStructureType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Backing fields for the three properties, which can also stay Nothing when a criterion is
        ''' not used.
        ''' </summary>
        Private sc1025InstitutionCodeField() As String

        Private cVRnumberIdentifierField() As String

        Private productionUnitIdentifierField() As String

        ''' <summary>
        ''' Declared as xs:integer on the wire but kept as strings, so codes of any length pass
        ''' through without being converted to a bounded .NET integer type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Sc1025InstitutionCode", [Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="integer", Order:=0)>
        Public Property Sc1025InstitutionCode() As String()
            Get
                Return Me.sc1025InstitutionCodeField
            End Get
            Set
                Me.sc1025InstitutionCodeField = value
                ' The value is stored before the event is raised, so a handler that reads the
                ' property already sees the new array.
                Me.RaisePropertyChanged("Sc1025InstitutionCode")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("CVRnumberIdentifier", [Namespace]:="http://rep.oio.dk/cvr.dk/xml/schemas/2005/03/22/", Order:=1)>
        Public Property CVRnumberIdentifier() As String()
            Get
                Return Me.cVRnumberIdentifierField
            End Get
            Set
                Me.cVRnumberIdentifierField = value
                Me.RaisePropertyChanged("CVRnumberIdentifier")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("ProductionUnitIdentifier", [Namespace]:="http://rep.oio.dk/cvr.dk/xml/schemas/2005/03/22/", Order:=2)>
        Public Property ProductionUnitIdentifier() As String()
            Get
                Return Me.productionUnitIdentifierField
            End Get
            Set
                Me.productionUnitIdentifierField = value
                Me.RaisePropertyChanged("ProductionUnitIdentifier")
            End Set
        End Property

        ''' <summary>
        ''' Raised by every setter in this class, and only after the new value has been stored.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' VB's RaiseEvent does nothing when there are no subscribers, so setting a property is
        ''' harmless without handlers. The method is Protected so that a subclass can raise the
        ''' event for its own members.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Result-level search criteria made of nine independent arrays, each written as repeated
    ''' elements in Order 0 to 8. Nothing in the class ties the position of one array's items to
    ''' another's.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0")>
    Public Class FindAnalysisResultStructureType
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private analysisResultIdentifierField() As String

        Private sc1008ParameterCodeField() As String

        ''' <summary>
        ''' Booleans are serialized as the XML literals true and false.
        ''' </summary>
        Private accreditedIndicatorField() As Boolean

        ''' <summary>
        ''' Decimals are written through XmlConvert, which ignores the thread culture, so the
        ''' decimal separator is always a point on the wire.
        ''' </summary>
        Private detectionLimitMeasureField() As Decimal

        Private quantificationLimitMeasureField() As Decimal

        Private absoluteExpandedMeasurementUncertaintyMeasureField() As Decimal

        Private relativeExpandedMeasurementUncertaintyMeasureField() As Decimal

        Private resultMeasureField() As Decimal

        Private sc1009MeasurementUnitCodeField() As String

        ''' <summary>
        ''' Because no Namespace is given, these elements take the type's namespace from the
        ''' XmlTypeAttribute. Only the two code properties, Sc1008ParameterCode and
        ''' Sc1009MeasurementUnitCode, override it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("AnalysisResultIdentifier", Order:=0)>
        Public Property AnalysisResultIdentifier() As String()
            Get
                Return Me.analysisResultIdentifierField
            End Get
            Set
                Me.analysisResultIdentifierField = value
                Me.RaisePropertyChanged("AnalysisResultIdentifier")
            End Set
        End Property

        ''' <summary>
        ''' As with the institution codes, an xs:integer value is kept in a string array so any
        ''' integer text survives the round trip unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Sc1008ParameterCode", [Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="integer", Order:=1)>
        Public Property Sc1008ParameterCode() As String()
            Get
                Return Me.sc1008ParameterCodeField
            End Get
            Set
                Me.sc1008ParameterCodeField = value
                Me.RaisePropertyChanged("Sc1008ParameterCode")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("AccreditedIndicator", Order:=2)>
        Public Property AccreditedIndicator() As Boolean()
            Get
                Return Me.accreditedIndicatorField
            End Get
            Set
                Me.accreditedIndicatorField = value
                Me.RaisePropertyChanged("AccreditedIndicator")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("DetectionLimitMeasure", Order:=3)>
        Public Property DetectionLimitMeasure() As Decimal()
            Get
                Return Me.detectionLimitMeasureField
            End Get
            Set
                Me.detectionLimitMeasureField = value
                Me.RaisePropertyChanged("DetectionLimitMeasure")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("QuantificationLimitMeasure", Order:=4)>
        Public Property QuantificationLimitMeasure() As Decimal()
            Get
                Return Me.quantificationLimitMeasureField
            End Get
            Set
                Me.quantificationLimitMeasureField = value
                Me.RaisePropertyChanged("QuantificationLimitMeasure")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("AbsoluteExpandedMeasurementUncertaintyMeasure", Order:=5)>
        Public Property AbsoluteExpandedMeasurementUncertaintyMeasure() As Decimal()
            Get
                Return Me.absoluteExpandedMeasurementUncertaintyMeasureField
            End Get
            Set
                Me.absoluteExpandedMeasurementUncertaintyMeasureField = value
                Me.RaisePropertyChanged("AbsoluteExpandedMeasurementUncertaintyMeasure")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("RelativeExpandedMeasurementUncertaintyMeasure", Order:=6)>
        Public Property RelativeExpandedMeasurementUncertaintyMeasure() As Decimal()
            Get
                Return Me.relativeExpandedMeasurementUncertaintyMeasureField
            End Get
            Set
                Me.relativeExpandedMeasurementUncertaintyMeasureField = value
                Me.RaisePropertyChanged("RelativeExpandedMeasurementUncertaintyMeasure")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("ResultMeasure", Order:=7)>
        Public Property ResultMeasure() As Decimal()
            Get
                Return Me.resultMeasureField
            End Get
            Set
                Me.resultMeasureField = value
                Me.RaisePropertyChanged("ResultMeasure")
            End Set
        End Property

        ''' <summary>
        ''' This is the last element (Order 8), so it always follows ResultMeasure in the serialized
        ''' output.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Sc1009MeasurementUnitCode", [Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="integer", Order:=8)>
        Public Property Sc1009MeasurementUnitCode() As String()
            Get
                Return Me.sc1009MeasurementUnitCodeField
            End Get
            Set
                Me.sc1009MeasurementUnitCodeField = value
                Me.RaisePropertyChanged("Sc1009MeasurementUnitCode")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' The wrapped search message: fifteen body members in Order 0 to 14 inside one
    ''' FindResultsRequest element. Arrays and nested structures carry optional criteria, while the
    ''' date and flag fields are value types and are therefore always present.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),
     System.ServiceModel.MessageContractAttribute(WrapperName:="FindResultsRequest", WrapperNamespace:="urn:oio:miljoeportal:stanlab:1.0.0", IsWrapped:=True)>
    Public Class FindResultsRequest

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=0)>
        Public SystemText As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=1)>
        Public AnalysisTypeText As String

        ''' <summary>
        ''' This field and the other string arrays that carry XmlElementAttribute become repeated
        ''' elements directly inside the wrapper, with no container element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=2),
         System.Xml.Serialization.XmlElementAttribute("AnalysisIdentifier")>
        Public AnalysisIdentifier() As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=3),
         System.Xml.Serialization.XmlElementAttribute("ReportReference")>
        Public ReportReference() As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=4),
         System.Xml.Serialization.XmlElementAttribute("PointSourceReference")>
        Public PointSourceReference() As String

        ''' <summary>
        ''' Unlike the other members, this one's body namespace is the code namespace, which matches
        ''' the namespace its XmlElementAttribute gives to each repeated element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", Order:=5),
         System.Xml.Serialization.XmlElementAttribute("Sc1079AnalysisSiteCode", [Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="integer")>
        Public Sc1079AnalysisSiteCode() As String

        ''' <summary>
        ''' Each Date in this array is written as a full xs:dateTime, time of day included.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=6),
         System.Xml.Serialization.XmlElementAttribute("StartDateTime")>
        Public StartDateTime() As Date

        ''' <summary>
        ''' DataType "date" writes only the calendar day, so a value with a time of 14:30 loses its
        ''' time part on the wire. Because Date is a value type, an unset field sends Date's default
        ''' value rather than leaving the element out.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=7),
         System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
        Public FromDate As Date

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=8),
         System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
        Public ToDate As Date

        ''' <summary>
        ''' As a Boolean this is always sent, and it is False when the caller never sets it.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=9)>
        Public IncludeOnlyAnalysisIndicator As Boolean

        ''' <summary>
        ''' FindOrderedByStructure, FindExecutedByStructure and FindAnalysisResponsibleStructure
        ''' share one type and differ only in element name and Order. Passing the same instance to
        ''' more than one of them sends identical criteria for each.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=10)>
        Public FindOrderedByStructure As FindExecutorStructureType

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=11)>
        Public FindExecutedByStructure As FindExecutorStructureType

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=12)>
        Public FindAnalysisResponsibleStructure As FindExecutorStructureType

        ''' <summary>
        ''' XmlArrayItemAttribute makes this a single FindSampleStructure container with one
        ''' SampleReference child per item. IsNullable False means Nothing entries are skipped
        ''' instead of being written as nil elements.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=13),
         System.Xml.Serialization.XmlArrayItemAttribute("SampleReference", IsNullable:=False)>
        Public FindSampleStructure() As String

        ''' <summary>
        ''' A single nested criteria object, unlike the arrays above, and written last (Order 14).
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=14)>
        Public FindAnalysisResultStructure As FindAnalysisResultStructureType

        ''' <summary>
        ''' Leaves the reference fields Nothing, the dates at Date's default value and the flag
        ''' False.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' The parameters follow the same sequence as the Order values 0 to 14, so positional
        ''' callers must keep that sequence. Swapping FromDate and ToDate, for example, still
        ''' compiles because both are Date.
        ''' </summary>
        Public Sub New(ByVal SystemText As String, ByVal AnalysisTypeText As String, ByVal AnalysisIdentifier() As String, ByVal ReportReference() As String, ByVal PointSourceReference() As String, ByVal Sc1079AnalysisSiteCode() As String, ByVal StartDateTime() As Date, ByVal FromDate As Date, ByVal ToDate As Date, ByVal IncludeOnlyAnalysisIndicator As Boolean, ByVal FindOrderedByStructure As FindExecutorStructureType, ByVal FindExecutedByStructure As FindExecutorStructureType, ByVal FindAnalysisResponsibleStructure As FindExecutorStructureType, ByVal FindSampleStructure() As String, ByVal FindAnalysisResultStructure As FindAnalysisResultStructureType)
            MyBase.New()
            Me.SystemText = SystemText
            Me.AnalysisTypeText = AnalysisTypeText
            Me.AnalysisIdentifier = AnalysisIdentifier
            Me.ReportReference = ReportReference
            Me.PointSourceReference = PointSourceReference
            Me.Sc1079AnalysisSiteCode = Sc1079AnalysisSiteCode
            Me.StartDateTime = StartDateTime
            Me.FromDate = FromDate
            Me.ToDate = ToDate
            Me.IncludeOnlyAnalysisIndicator = IncludeOnlyAnalysisIndicator
            Me.FindOrderedByStructure = FindOrderedByStructure
            Me.FindExecutedByStructure = FindExecutedByStructure
            Me.FindAnalysisResponsibleStructure = FindAnalysisResponsibleStructure
            Me.FindSampleStructure = FindSampleStructure
            Me.FindAnalysisResultStructure = FindAnalysisResultStructure
        End Sub
    End Class

    ''' <summary>
    ''' Wraps one content structure for an update call in the borehole service namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>
    Public Class boreholeUpdateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private boreholeContentStrukturField As boreholeContentStruktur

        ''' <summary>
        ''' Form Unqualified writes the child element without a namespace, so the receiver must
        ''' expect an unprefixed boreholeContentStruktur element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property boreholeContentStruktur() As boreholeContentStruktur
            Get
                Return Me.boreholeContentStrukturField
            End Get
            Set
                Me.boreholeContentStrukturField = value
                Me.RaisePropertyChanged("boreholeContentStruktur")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>
    Public Class boreholeUpdateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private readstrukturField As boreholeReadStruktur

        Private receiptStrukturField As receiptStruktur

        ''' <summary>
        ''' No element name is given, so the property name is the element name. Renaming
        ''' readstruktur, including changing its letter case, changes what is read from and written
        ''' to the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property readstruktur() As boreholeReadStruktur
            Get
                Return Me.readstrukturField
            End Get
            Set
                Me.readstrukturField = value
                Me.RaisePropertyChanged("readstruktur")
            End Set
        End Property

        ''' <summary>
        ''' An unqualified element that comes after readstruktur. If it is absent from the response,
        ''' the property stays Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                Me.receiptStrukturField = value
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Identifies the borehole to delete by one boreholeNo string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>
    Public Class boreholeDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private boreholeNoField As String

        ''' <summary>
        ''' The element is unqualified and named after the property. A Nothing value is left out of
        ''' the output, which the serializer does not flag as an error.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                ' The value is stored as given, so whitespace and empty strings are sent
                ' unchanged.
                Me.boreholeNoField = value
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

End Namespace
