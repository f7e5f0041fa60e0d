' Defines XML message types for XmlSerializer: a message header, two search-criteria structures,
' an analysis-result record and a sample record. Every property setter stores the new value and
' then raises PropertyChanged with the property's name, so bound views and listeners see each
' change. Order values fix the sequence in which elements are written and expected when read.
' Optional value-typed members are paired with an XmlIgnore'd Boolean ending in "Specified"; the
' serializer writes the element only when that flag is True and sets the flag to True when it
' reads the element.
Imports System.ServiceModel

Imports DMPUtilities
Imports Utilities

Imports JupiterUtilities2.MessageUtilities
Imports JupiterUtilities2.StanlabELFunctionReturn
Imports JupiterUtilities2.PulsDemoStanlab

Namespace PulsDemoStanlab

	''' <summary>
	''' Header carrying four plain strings in a namespace of its own, apart from the other types
	''' here. The elements are written in the order SectorName, UnitName, ServiceName, MessageType,
	''' and a string left as Nothing produces no element.
	''' </summary>
	<System.SerializableAttribute(),
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
	 System.Diagnostics.DebuggerStepThroughAttribute(),
	 System.ComponentModel.DesignerCategoryAttribute("code"),
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://rep.oio.dk/dmp.dk/xml/schemas/2009/03/01/")>
	Public Class MessageHeaderType
		Implements System.ComponentModel.INotifyPropertyChanged

		''' <summary>
		''' Backing fields hold the values directly. No setter trims, validates or rejects input, so
		''' empty strings pass through unchanged.
		''' </summary>
		Private sectorNameField As String

		Private unitNameField As String

		Private serviceNameField As String

		Private messageTypeField As String

		''' <summary>
		''' Order:=0 places SectorName first. Changing any Order value changes the element sequence,
		''' which the receiving schema may reject.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>
		Public Property SectorName() As String
			Get
				Return Me.sectorNameField
			End Get
			Set(ByVal value As String)
				Me.sectorNameField = value
				' The event is raised after the assignment, so a handler that reads SectorName
				' gets the new value. It is raised even when the value did not change.
				Me.RaisePropertyChanged("SectorName")
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Order:=1)>
		Public Property UnitName() As String
			Get
				Return Me.unitNameField
			End Get
			Set(ByVal value As String)
				Me.unitNameField = value
				Me.RaisePropertyChanged("UnitName")
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Order:=2)>
		Public Property ServiceName() As String
			Get
				Return Me.serviceNameField
			End Get
			Set(ByVal value As String)
				Me.serviceNameField = value
				Me.RaisePropertyChanged("ServiceName")
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Order:=3)>
		Public Property MessageType() As String
			Get
				Return Me.messageTypeField
			End Get
			Set(ByVal value As String)
				Me.messageTypeField = value
				Me.RaisePropertyChanged("MessageType")
			End Set
		End Property

		''' <summary>
		''' RaiseEvent does nothing while no handler is attached, so setting a property before
		''' anyone subscribes is harmless.
		''' </summary>
		Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

		''' <summary>
		''' The name passed in must match the property name exactly. A misspelt name leaves
		''' listeners bound to the real property without an update.
		''' </summary>
		Protected Sub RaisePropertyChanged(ByVal propertyName As String)
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End Sub
	End Class

	<System.SerializableAttribute(),
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
	 System.Diagnostics.DebuggerStepThroughAttribute(),
	 System.ComponentModel.DesignerCategoryAttribute("code"),
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0")>
	Partial Public Class FindAnalysisResultStructureType
		Implements System.ComponentModel.INotifyPropertyChanged

		''' <summary>
		''' Every criterion here is an array. XmlSerializer writes one element per item with no
		''' wrapper element, and writes nothing for a Nothing array. No code ties index i of one
		''' array to index i of another, so each list stands on its own. For example,
		''' AnalysisResultIdentifier = {"A", "B"} gives two AnalysisResultIdentifier elements, and
		''' they come before any Sc1008ParameterCode elements.
		''' </summary>
		Private analysisResultIdentifierField() As String

		Private sc1008ParameterCodeField() As String

		Private accreditedIndicatorField() As Boolean

		Private detectionLimitMeasureField() As Decimal

		Private quantificationLimitMeasureField() As Decimal

		Private absoluteExpandedMeasurementUncertaintyMeasureField() As Decimal

		Private relativeExpandedMeasurementUncertaintyMeasureField() As Decimal

		Private resultMeasureField() As Decimal

		Private sc1009MeasurementUnitCodeField() As String

		''' <summary>
		''' Naming the element on an array property flattens the array into repeated sibling
		''' elements instead of one container element.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("AnalysisResultIdentifier", Order:=0)>
		Public Property AnalysisResultIdentifier() As String()
			Get
				Return Me.analysisResultIdentifierField
			End Get
			Set(ByVal value As String())
				' Stores the caller's array reference itself. Editing that array's items
				' afterwards changes this object's content without raising PropertyChanged.
				Me.analysisResultIdentifierField = value
				Me.RaisePropertyChanged("AnalysisResultIdentifier")
			End Set
		End Property

		''' <summary>
		''' The code lives in the stancode namespace rather than the class namespace. DataType maps
		''' the String items to xs:nonNegativeInteger while the .NET type stays String.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("Sc1008ParameterCode", [Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="nonNegativeInteger", Order:=1)>
		Public Property Sc1008ParameterCode() As String()
			Get
				Return Me.sc1008ParameterCodeField
			End Get
			Set(ByVal value As String())
				Me.sc1008ParameterCodeField = value
				Me.RaisePropertyChanged("Sc1008ParameterCode")
			End Set
		End Property

		''' <summary>
		''' Boolean and Decimal arrays have no Specified companion. A missing criterion is expressed
		''' by leaving the array as Nothing, which writes no elements.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("AccreditedIndicator", Order:=2)>
		Public Property AccreditedIndicator() As Boolean()
			Get
				Return Me.accreditedIndicatorField
			End Get
			Set(ByVal value As Boolean())
				Me.accreditedIndicatorField = value
				Me.RaisePropertyChanged("AccreditedIndicator")
			End Set
		End Property

		''' <summary>
		''' Each Decimal item is written as its own DetectionLimitMeasure element, at position 3 in
		''' the sequence, after all AccreditedIndicator items.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("DetectionLimitMeasure", Order:=3)>
		Public Property DetectionLimitMeasure() As Decimal()
			Get
				Return Me.detectionLimitMeasureField
			End Get
			Set(ByVal value As Decimal())
				Me.detectionLimitMeasureField = value
				Me.RaisePropertyChanged("DetectionLimitMeasure")
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute("QuantificationLimitMeasure", Order:=4)>
		Public Property QuantificationLimitMeasure() As Decimal()
			Get
				Return Me.quantificationLimitMeasureField
			End Get
			Set(ByVal value As Decimal())
				Me.quantificationLimitMeasureField = value
				Me.RaisePropertyChanged("QuantificationLimitMeasure")
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute("AbsoluteExpandedMeasurementUncertaintyMeasure", Order:=5)>
		Public Property AbsoluteExpandedMeasurementUncertaintyMeasure() As Decimal()
			Get
				Return Me.absoluteExpandedMeasurementUncertaintyMeasureField
			End Get
			Set(ByVal value As Decimal())
				Me.absoluteExpandedMeasurementUncertaintyMeasureField = value
				Me.RaisePropertyChanged("AbsoluteExpandedMeasurementUncertaintyMeasure")
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute("RelativeExpandedMeasurementUncertaintyMeasure", Order:=6)>
		Public Property RelativeExpandedMeasurementUncertaintyMeasure() As Decimal()
			Get
				Return Me.relativeExpandedMeasurementUncertaintyMeasureField
			End Get
			Set(ByVal value As Decimal())
				Me.relativeExpandedMeasurementUncertaintyMeasureField = value
				Me.RaisePropertyChanged("RelativeExpandedMeasurementUncertaintyMeasure")
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute("ResultMeasure", Order:=7)>
		Public Property ResultMeasure() As Decimal()
			Get
				Return Me.resultMeasureField
			End Get
			Set(ByVal value As Decimal())
				Me.resultMeasureField = value
				Me.RaisePropertyChanged("ResultMeasure")
			End Set
		End Property

		''' <summary>
		''' This is the last element in the sequence (Order 8), so unit-code items follow every
		''' ResultMeasure item.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("Sc1009MeasurementUnitCode", [Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="nonNegativeInteger", Order:=8)>
		Public Property Sc1009MeasurementUnitCode() As String()
			Get
				Return Me.sc1009MeasurementUnitCodeField
			End Get
			Set(ByVal value As String())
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
	''' Criteria for the party that carries out the work, made up of three string arrays. The
	''' institution code uses the stancode namespace, while the other two use the CVR namespace, so
	''' changing a namespace here changes what a reader matches.
	''' </summary>
	<System.SerializableAttribute(),
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
	 System.Diagnostics.DebuggerStepThroughAttribute(),
	 System.ComponentModel.DesignerCategoryAttribute("code"),
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0")>
	Public Class FindExecutorStructureType
		Implements System.ComponentModel.INotifyPropertyChanged

		Private sc1025InstitutionCodeField() As String

		Private cVRnumberIdentifierField() As String

		Private productionUnitIdentifierField() As String

		''' <summary>
		''' Items are typed as nonNegativeInteger text, in the same way as the other Sc codes.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("Sc1025InstitutionCode", [Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="nonNegativeInteger", Order:=0)>
		Public Property Sc1025InstitutionCode() As String()
			Get
				Return Me.sc1025InstitutionCodeField
			End Get
			Set(ByVal value As String())
				Me.sc1025InstitutionCodeField = value
				Me.RaisePropertyChanged("Sc1025InstitutionCode")
			End Set
		End Property

		''' <summary>
		''' Each item is written as a separate CVRnumberIdentifier element in the CVR namespace,
		''' after every institution code.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("CVRnumberIdentifier", [Namespace]:="http://rep.oio.dk/cvr.dk/xml/schemas/2005/03/22/", Order:=1)>
		Public Property CVRnumberIdentifier() As String()
			Get
				Return Me.cVRnumberIdentifierField
			End Get
			Set(ByVal value As String())
				Me.cVRnumberIdentifierField = value
				Me.RaisePropertyChanged("CVRnumberIdentifier")
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute("ProductionUnitIdentifier", [Namespace]:="http://rep.oio.dk/cvr.dk/xml/schemas/2005/03/22/", Order:=2)>
		Public Property ProductionUnitIdentifier() As String()
			Get
				Return Me.productionUnitIdentifierField
			End Get
			Set(ByVal value As String())
				Me.productionUnitIdentifierField = value
				Me.RaisePropertyChanged("ProductionUnitIdentifier")
			End Set
		End Property

		Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

		Protected Sub RaisePropertyChanged(ByVal propertyName As String)
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End Sub
	End Class

	<System.SerializableAttribute(),
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
	 System.Diagnostics.DebuggerStepThroughAttribute(),
	 System.ComponentModel.DesignerCategoryAttribute("code"),
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0")>
	Partial Public Class AnalysisResultStructureType
		Implements System.ComponentModel.INotifyPropertyChanged

		''' <summary>
		''' One analysis result with single values instead of arrays. Reference types such as String
		''' are omitted when Nothing. Value types are always written unless they have a Specified
		''' flag.
		''' </summary>
		Private analysisResultIdentifierField As String

		Private replacesAnalysisResultReferenceField As String

		Private sc1008ParameterCodeField As String

		''' <summary>
		''' AccreditedIndicator, DetectionLimitMeasure and ResultMeasure have no Specified flag, so
		''' they are always written. A new instance therefore serializes AccreditedIndicator as
		''' false and both measures as 0.
		''' </summary>
		Private accreditedIndicatorField As Boolean

		Private detectionLimitMeasureField As Decimal

		Private quantificationLimitMeasureField As Decimal

		''' <summary>
		''' Defaults to False, so QuantificationLimitMeasure is left out of the XML until a caller
		''' sets QuantificationLimitMeasureSpecified to True.
		''' </summary>
		Private quantificationLimitMeasureFieldSpecified As Boolean

		Private absoluteExpandedMeasurementUncertaintyMeasureField As Decimal

		Private absoluteExpandedMeasurementUncertaintyMeasureFieldSpecified As Boolean

		Private relativeExpandedMeasurementUncertaintyMeasureField As Decimal

		Private relativeExpandedMeasurementUncertaintyMeasureFieldSpecified As Boolean

		Private resultMeasureField As Decimal

		Private sc1009MeasurementUnitCodeField As String

		Private sc1077ResultAttributeCodeField As String

		Private sc1010MeasurementMethodCodeField As String

		Private sc1030SampleFractionCodeField As String

		Private commentTextField As String

		Private updatedByUserNameField As String

		''' <summary>
		''' Date defaults to 0001-01-01 00:00:00. The Specified flag keeps that default out of the
		''' output unless a caller opts in.
		''' </summary>
		Private updatedDateTimeField As Date

		Private updatedDateTimeFieldSpecified As Boolean

		''' <summary>
		''' Order 0. With the replaced-result reference at Order 1, the identifier always precedes
		''' the reference when both are present.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>
		Public Property AnalysisResultIdentifier() As String
			Get
				Return Me.analysisResultIdentifierField
			End Get
			Set(ByVal value As String)
				Me.analysisResultIdentifierField = value
				Me.RaisePropertyChanged("AnalysisResultIdentifier")
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Order:=1)>
		Public Property ReplacesAnalysisResultReference() As String
			Get
				Return Me.replacesAnalysisResultReferenceField
			End Get
			Set(ByVal value As String)
				Me.replacesAnalysisResultReferenceField = value
				Me.RaisePropertyChanged("ReplacesAnalysisResultReference")
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="nonNegativeInteger", Order:=2)>
		Public Property Sc1008ParameterCode() As String
			Get
				Return Me.sc1008ParameterCodeField
			End Get
			Set(ByVal value As String)
				Me.sc1008ParameterCodeField = value
				Me.RaisePropertyChanged("Sc1008ParameterCode")
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Order:=3)>
		Public Property AccreditedIndicator() As Boolean
			Get
				Return Me.accreditedIndicatorField
			End Get
			Set(ByVal value As Boolean)
				Me.accreditedIndicatorField = value
				Me.RaisePropertyChanged("AccreditedIndicator")
			End Set
		End Property

		''' <summary>
		''' Always serialized. An unset value is written as 0, which a reader cannot tell apart from
		''' a real zero limit.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Order:=4)>
		Public Property DetectionLimitMeasure() As Decimal
			Get
				Return Me.detectionLimitMeasureField
			End Get
			Set(ByVal value As Decimal)
				Me.detectionLimitMeasureField = value
				Me.RaisePropertyChanged("DetectionLimitMeasure")
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Order:=5)>
		Public Property QuantificationLimitMeasure() As Decimal
			Get
				Return Me.quantificationLimitMeasureField
			End Get
			Set(ByVal value As Decimal)
				' Setting the value does not touch QuantificationLimitMeasureSpecified. Assigning
				' 0.5 alone still writes no element; the flag must be set to True as well.
				Me.quantificationLimitMeasureField = value
				Me.RaisePropertyChanged("QuantificationLimitMeasure")
			End Set
		End Property

		''' <summary>
		''' XmlIgnore keeps the flag itself out of the XML. The serializer finds it by the name
		''' QuantificationLimitMeasure plus "Specified", so renaming either property breaks the
		''' pairing.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property QuantificationLimitMeasureSpecified() As Boolean
			Get
				Return Me.quantificationLimitMeasureFieldSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.quantificationLimitMeasureFieldSpecified = value
				Me.RaisePropertyChanged("QuantificationLimitMeasureSpecified")
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Order:=6)>
		Public Property AbsoluteExpandedMeasurementUncertaintyMeasure() As Decimal
			Get
				Return Me.absoluteExpandedMeasurementUncertaintyMeasureField
			End Get
			Set(ByVal value As Decimal)
				Me.absoluteExpandedMeasurementUncertaintyMeasureField = value
				Me.RaisePropertyChanged("AbsoluteExpandedMeasurementUncertaintyMeasure")
			End Set
		End Property

		''' <summary>
		''' Pairs with AbsoluteExpandedMeasurementUncertaintyMeasure in the same way. When the flag
		''' is False, the element at Order 6 is skipped and the sequence continues at Order 7.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property AbsoluteExpandedMeasurementUncertaintyMeasureSpecified() As Boolean
			Get
				Return Me.absoluteExpandedMeasurementUncertaintyMeasureFieldSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.absoluteExpandedMeasurementUncertaintyMeasureFieldSpecified = value
				Me.RaisePropertyChanged("AbsoluteExpandedMeasurementUncertaintyMeasureSpecified")
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Order:=7)>
		Public Property RelativeExpandedMeasurementUncertaintyMeasure() As Decimal
			Get
				Return Me.relativeExpandedMeasurementUncertaintyMeasureField
			End Get
			Set(ByVal value As Decimal)
				Me.relativeExpandedMeasurementUncertaintyMeasureField = value
				Me.RaisePropertyChanged("RelativeExpandedMeasurementUncertaintyMeasure")
			End Set
		End Property

		''' <summary>
		''' Companion flag for the relative uncertainty. After deserialization it is True only if
		''' the element was present in the input.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property RelativeExpandedMeasurementUncertaintyMeasureSpecified() As Boolean
			Get
				Return Me.relativeExpandedMeasurementUncertaintyMeasureFieldSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.relativeExpandedMeasurementUncertaintyMeasureFieldSpecified = value
				Me.RaisePropertyChanged("RelativeExpandedMeasurementUncertaintyMeasureSpecified")
			End Set
		End Property

		''' <summary>
		''' ResultMeasure has no Specified flag, so it is written even when only the flagged
		''' measures were set.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Order:=8)>
		Public Property ResultMeasure() As Decimal
			Get
				Return Me.resultMeasureField
			End Get
			Set(ByVal value As Decimal)
				Me.resultMeasureField = value
				Me.RaisePropertyChanged("ResultMeasure")
			End Set
		End Property

		''' <summary>
		''' Sc1009MeasurementUnitCode, Sc1077ResultAttributeCode, Sc1010MeasurementMethodCode and
		''' Sc1030SampleFractionCode follow in Order 9 to 12. All are nonNegativeInteger strings in
		''' the stancode namespace.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="nonNegativeInteger", Order:=9)>
		Public Property Sc1009MeasurementUnitCode() As String
			Get
				Return Me.sc1009MeasurementUnitCodeField
			End Get
			Set(ByVal value As String)
				Me.sc1009MeasurementUnitCodeField = value
				Me.RaisePropertyChanged("Sc1009MeasurementUnitCode")
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="nonNegativeInteger", Order:=10)>
		Public Property Sc1077ResultAttributeCode() As String
			Get
				Return Me.sc1077ResultAttributeCodeField
			End Get
			Set(ByVal value As String)
				Me.sc1077ResultAttributeCodeField = value
				Me.RaisePropertyChanged("Sc1077ResultAttributeCode")
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="nonNegativeInteger", Order:=11)>
		Public Property Sc1010MeasurementMethodCode() As String
			Get
				Return Me.sc1010MeasurementMethodCodeField
			End Get
			Set(ByVal value As String)
				Me.sc1010MeasurementMethodCodeField = value
				Me.RaisePropertyChanged("Sc1010MeasurementMethodCode")
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="nonNegativeInteger", Order:=12)>
		Public Property Sc1030SampleFractionCode() As String
			Get
				Return Me.sc1030SampleFractionCodeField
			End Get
			Set(ByVal value As String)
				Me.sc1030SampleFractionCodeField = value
				Me.RaisePropertyChanged("Sc1030SampleFractionCode")
			End Set
		End Property

		''' <summary>
		''' Free text at Order 13. It is omitted when Nothing and written as an empty element when
		''' set to an empty string.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Order:=13)>
		Public Property CommentText() As String
			Get
				Return Me.commentTextField
			End Get
			Set(ByVal value As String)
				Me.commentTextField = value
				Me.RaisePropertyChanged("CommentText")
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Order:=14)>
		Public Property UpdatedByUserName() As String
			Get
				Return Me.updatedByUserNameField
			End Get
			Set(ByVal value As String)
				Me.updatedByUserNameField = value
				Me.RaisePropertyChanged("UpdatedByUserName")
			End Set
		End Property

		''' <summary>
		''' Written only when UpdatedDateTimeSpecified is True. The Date's Kind affects how
		''' XmlSerializer formats its time-zone part.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Order:=15)>
		Public Property UpdatedDateTime() As Date
			Get
				Return Me.updatedDateTimeField
			End Get
			Set(ByVal value As Date)
				Me.updatedDateTimeField = value
				Me.RaisePropertyChanged("UpdatedDateTime")
			End Set
		End Property

		''' <summary>
		''' Default False. A result read from XML without UpdatedDateTime keeps this False and
		''' leaves UpdatedDateTime at the Date default.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property UpdatedDateTimeSpecified() As Boolean
			Get
				Return Me.updatedDateTimeFieldSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.updatedDateTimeFieldSpecified = value
				Me.RaisePropertyChanged("UpdatedDateTimeSpecified")
			End Set
		End Property

		Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

		Protected Sub RaisePropertyChanged(ByVal propertyName As String)
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End Sub
	End Class


	<System.SerializableAttribute(),
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
	 System.Diagnostics.DebuggerStepThroughAttribute(),
	 System.ComponentModel.DesignerCategoryAttribute("code"),
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0")>
	Partial Public Class SampleStructureType
		Implements System.ComponentModel.INotifyPropertyChanged

		''' <summary>
		''' Sample record with a reference, a received time, a storage temperature code and update
		''' audit fields. Both Date members are optional through their Specified flags.
		''' </summary>
		Private sampleReferenceField As String

		Private sampleReceivedDateTimeField As Date

		Private sampleReceivedDateTimeFieldSpecified As Boolean

		Private sc1080StorageTemperatureCodeField As String

		Private updatedByUserNameField As String

		Private updatedDateTimeField As Date

		Private updatedDateTimeFieldSpecified As Boolean

		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>
		Public Property SampleReference() As String
			Get
				Return Me.sampleReferenceField
			End Get
			Set(ByVal value As String)
				Me.sampleReferenceField = value
				Me.RaisePropertyChanged("SampleReference")
			End Set
		End Property

		''' <summary>
		''' The default 0001-01-01 is never emitted unless SampleReceivedDateTimeSpecified is True,
		''' so setting only the Date has no effect on the XML.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Order:=1)>
		Public Property SampleReceivedDateTime() As Date
			Get
				Return Me.sampleReceivedDateTimeField
			End Get
			Set(ByVal value As Date)
				Me.sampleReceivedDateTimeField = value
				Me.RaisePropertyChanged("SampleReceivedDateTime")
			End Set
		End Property

		''' <summary>
		''' XmlIgnore'd companion of SampleReceivedDateTime, matched by name. The serializer sets it
		''' to True when it reads the element.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property SampleReceivedDateTimeSpecified() As Boolean
			Get
				Return Me.sampleReceivedDateTimeFieldSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.sampleReceivedDateTimeFieldSpecified = value
				Me.RaisePropertyChanged("SampleReceivedDateTimeSpecified")
			End Set
		End Property

		''' <summary>
		''' Storage temperature code at Order 2, in the stancode namespace, typed as
		''' nonNegativeInteger text.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="nonNegativeInteger", Order:=2)>
		Public Property Sc1080StorageTemperatureCode() As String
			Get
				Return Me.sc1080StorageTemperatureCodeField
			End Get
			Set(ByVal value As String)
				Me.sc1080StorageTemperatureCodeField = value
				Me.RaisePropertyChanged("Sc1080StorageTemperatureCode")
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Order:=3)>
		Public Property UpdatedByUserName() As String
			Get
				Return Me.updatedByUserNameField
			End Get
			Set(ByVal value As String)
				Me.updatedByUserNameField = value
				Me.RaisePropertyChanged("UpdatedByUserName")
			End Set
		End Property

		''' <summary>
		''' Same optional-date pattern as in the analysis result. The value at Order 4 is skipped
		''' while UpdatedDateTimeSpecified stays False.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Order:=4)>
		Public Property UpdatedDateTime() As Date
			Get
				Return Me.updatedDateTimeField
			End Get
			Set(ByVal value As Date)
				Me.updatedDateTimeField = value
				Me.RaisePropertyChanged("UpdatedDateTime")
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property UpdatedDateTimeSpecified() As Boolean
			Get
				Return Me.updatedDateTimeFieldSpecified
			End Get
			Set(ByVal value As Boolean)
				Me.updatedDateTimeFieldSpecified = value
				Me.RaisePropertyChanged("UpdatedDateTimeSpecified")
			End Set
		End Property

		Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

		''' <summary>
		''' The same helper as in the other types. Every setter above routes through it with a
		''' literal property name that must stay in step with the property.
		''' </summary>
		Protected Sub RaisePropertyChanged(ByVal propertyName As String)
			RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End Sub
	End Class

End Namespace
