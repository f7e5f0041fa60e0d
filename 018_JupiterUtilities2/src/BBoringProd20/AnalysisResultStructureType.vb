' Holds one laboratory analysis result as a data carrier that XmlSerializer maps to and from XML
' elements. Each setter stores its value and then raises PropertyChanged so bound views refresh.
' The Order values fix the element sequence for both writing and reading. The code properties take
' their element names from a separate stancode namespace. Optional decimals and the update
' timestamp are paired with a Specified flag that decides whether the element is written. Setting
' a value never sets its flag, so callers must set both.
Namespace BBoringProd20
<Serializable()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0")>
<System.Diagnostics.DebuggerStepThroughAttribute()> _
<System.ComponentModel.DesignerCategoryAttribute("code")> _
<System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0")> _
Public Class AnalysisResultStructureType
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Serialized first (Order 0). Like every String field here it starts as Nothing, and
    ''' XmlSerializer omits an element whose String value is Nothing.
    ''' </summary>
    Private analysisResultIdentifierField As String

    Private replacesAnalysisResultReferenceField As String

    ''' <summary>
    ''' Kept as a String although the element is declared with the XML integer data type, so it
    ''' should hold integer text rather than arbitrary characters.
    ''' </summary>
    Private sc1008ParameterCodeField As String

    ''' <summary>
    ''' Has no Specified companion, so the indicator is always written, as false when it was never
    ''' set.
    ''' </summary>
    Private accreditedIndicatorField As Boolean

    ''' <summary>
    ''' Always written, so a detection limit that was never set goes out as 0 instead of being
    ''' omitted.
    ''' </summary>
    Private detectionLimitMeasureField As Decimal

    Private quantificationLimitMeasureField As Decimal

    ''' <summary>
    ''' Companion flag for QuantificationLimitMeasure. XmlSerializer writes that element only while
    ''' this is True, and sets it True when the element is read. Assigning the value does not touch
    ''' it.
    ''' </summary>
    Private quantificationLimitMeasureFieldSpecified As Boolean

    ''' <summary>
    ''' Absolute and relative uncertainty each carry their own flag, so either, both or neither can
    ''' be sent.
    ''' </summary>
    Private absoluteExpandedMeasurementUncertaintyMeasureField As Decimal

    Private absoluteExpandedMeasurementUncertaintyMeasureFieldSpecified As Boolean

    Private relativeExpandedMeasurementUncertaintyMeasureField As Decimal

    Private relativeExpandedMeasurementUncertaintyMeasureFieldSpecified As Boolean

    ''' <summary>
    ''' Always written like the detection limit, so in the XML an unset result and a result of 0
    ''' look the same.
    ''' </summary>
    Private resultMeasureField As Decimal

    Private sc1009MeasurementUnitCodeField As String

    Private sc1077ResultAttributeCodeField As String

    Private sc1010MeasurementMethodCodeField As String

    Private sc1030SampleFractionCodeField As String

    Private commentTextField As String

    Private updatedByUserNameField As String

    ''' <summary>
    ''' Written only when updatedDateTimeFieldSpecified is True; otherwise the default Date value
    ''' stays local.
    ''' </summary>
    Private updatedDateTimeField As Date

    Private updatedDateTimeFieldSpecified As Boolean

    ''' <summary>
    ''' Order values 0 to 15 fix the element sequence across all element properties. The Specified
    ''' properties carry no Order because the serializer ignores them.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property AnalysisResultIdentifier() As String
        Get
            Return Me.analysisResultIdentifierField
        End Get
        Set(value As String)
            Me.analysisResultIdentifierField = value
            ' Raised on every assignment, even one that stores the same value, using the
            ' property's exact name so that bindings match.
            Me.RaisePropertyChanged("AnalysisResultIdentifier")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
    Public Property ReplacesAnalysisResultReference() As String
        Get
            Return Me.replacesAnalysisResultReferenceField
        End Get
        Set(value As String)
            Me.replacesAnalysisResultReferenceField = value
            Me.RaisePropertyChanged("ReplacesAnalysisResultReference")
        End Set
    End Property

    ''' <summary>
    ''' The element name is qualified by the stancode namespace instead of the type's namespace, as
    ''' are the codes at Order 9 to 12.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="integer", Order:=2)> _
    Public Property Sc1008ParameterCode() As String
        Get
            Return Me.sc1008ParameterCodeField
        End Get
        Set(value As String)
            Me.sc1008ParameterCodeField = value
            Me.RaisePropertyChanged("Sc1008ParameterCode")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
    Public Property AccreditedIndicator() As Boolean
        Get
            Return Me.accreditedIndicatorField
        End Get
        Set(value As Boolean)
            Me.accreditedIndicatorField = value
            Me.RaisePropertyChanged("AccreditedIndicator")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
    Public Property DetectionLimitMeasure() As Decimal
        Get
            Return Me.detectionLimitMeasureField
        End Get
        Set(value As Decimal)
            Me.detectionLimitMeasureField = value
            Me.RaisePropertyChanged("DetectionLimitMeasure")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=5)> _
    Public Property QuantificationLimitMeasure() As Decimal
        Get
            Return Me.quantificationLimitMeasureField
        End Get
        Set(value As Decimal)
            ' Leaves QuantificationLimitMeasureSpecified as it was, so setting any value without
            ' also setting the flag still omits the element.
            Me.quantificationLimitMeasureField = value
            Me.RaisePropertyChanged("QuantificationLimitMeasure")
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. The serializer links it to
    ''' QuantificationLimitMeasure purely by the name suffix Specified, so renaming either property
    ''' breaks the pairing.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property QuantificationLimitMeasureSpecified() As Boolean
        Get
            Return Me.quantificationLimitMeasureFieldSpecified
        End Get
        Set(value As Boolean)
            Me.quantificationLimitMeasureFieldSpecified = value
            Me.RaisePropertyChanged("QuantificationLimitMeasureSpecified")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=6)> _
    Public Property AbsoluteExpandedMeasurementUncertaintyMeasure() As Decimal
        Get
            Return Me.absoluteExpandedMeasurementUncertaintyMeasureField
        End Get
        Set(value As Decimal)
            Me.absoluteExpandedMeasurementUncertaintyMeasureField = value
            Me.RaisePropertyChanged("AbsoluteExpandedMeasurementUncertaintyMeasure")
        End Set
    End Property

    ''' <summary>
    ''' Follows the same pairing rule as QuantificationLimitMeasureSpecified; setting this True
    ''' while the value is still at its default sends 0.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property AbsoluteExpandedMeasurementUncertaintyMeasureSpecified() As Boolean
        Get
            Return Me.absoluteExpandedMeasurementUncertaintyMeasureFieldSpecified
        End Get
        Set(value As Boolean)
            Me.absoluteExpandedMeasurementUncertaintyMeasureFieldSpecified = value
            Me.RaisePropertyChanged("AbsoluteExpandedMeasurementUncertaintyMeasureSpecified")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=7)> _
    Public Property RelativeExpandedMeasurementUncertaintyMeasure() As Decimal
        Get
            Return Me.relativeExpandedMeasurementUncertaintyMeasureField
        End Get
        Set(value As Decimal)
            Me.relativeExpandedMeasurementUncertaintyMeasureField = value
            Me.RaisePropertyChanged("RelativeExpandedMeasurementUncertaintyMeasure")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property RelativeExpandedMeasurementUncertaintyMeasureSpecified() As Boolean
        Get
            Return Me.relativeExpandedMeasurementUncertaintyMeasureFieldSpecified
        End Get
        Set(value As Boolean)
            Me.relativeExpandedMeasurementUncertaintyMeasureFieldSpecified = value
            Me.RaisePropertyChanged("RelativeExpandedMeasurementUncertaintyMeasureSpecified")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=8)> _
    Public Property ResultMeasure() As Decimal
        Get
            Return Me.resultMeasureField
        End Get
        Set(value As Decimal)
            Me.resultMeasureField = value
            Me.RaisePropertyChanged("ResultMeasure")
        End Set
    End Property

    ''' <summary>
    ''' Integer text in a String under the stancode namespace, as with Sc1008ParameterCode.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="integer", Order:=9)> _
    Public Property Sc1009MeasurementUnitCode() As String
        Get
            Return Me.sc1009MeasurementUnitCodeField
        End Get
        Set(value As String)
            Me.sc1009MeasurementUnitCodeField = value
            Me.RaisePropertyChanged("Sc1009MeasurementUnitCode")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="integer", Order:=10)> _
    Public Property Sc1077ResultAttributeCode() As String
        Get
            Return Me.sc1077ResultAttributeCodeField
        End Get
        Set(value As String)
            Me.sc1077ResultAttributeCodeField = value
            Me.RaisePropertyChanged("Sc1077ResultAttributeCode")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="integer", Order:=11)> _
    Public Property Sc1010MeasurementMethodCode() As String
        Get
            Return Me.sc1010MeasurementMethodCodeField
        End Get
        Set(value As String)
            Me.sc1010MeasurementMethodCodeField = value
            Me.RaisePropertyChanged("Sc1010MeasurementMethodCode")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute([Namespace]:="urn:oio:au:dmu:stancode:1.0.0", DataType:="integer", Order:=12)> _
    Public Property Sc1030SampleFractionCode() As String
        Get
            Return Me.sc1030SampleFractionCodeField
        End Get
        Set(value As String)
            Me.sc1030SampleFractionCodeField = value
            Me.RaisePropertyChanged("Sc1030SampleFractionCode")
        End Set
    End Property

    ''' <summary>
    ''' Free text; Nothing omits the element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=13)> _
    Public Property CommentText() As String
        Get
            Return Me.commentTextField
        End Get
        Set(value As String)
            Me.commentTextField = value
            Me.RaisePropertyChanged("CommentText")
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=14)> _
    Public Property UpdatedByUserName() As String
        Get
            Return Me.updatedByUserNameField
        End Get
        Set(value As String)
            Me.updatedByUserNameField = value
            Me.RaisePropertyChanged("UpdatedByUserName")
        End Set
    End Property

    ''' <summary>
    ''' Set UpdatedDateTimeSpecified as well, otherwise the timestamp is not serialized.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=15)> _
    Public Property UpdatedDateTime() As Date
        Get
            Return Me.updatedDateTimeField
        End Get
        Set(value As Date)
            Me.updatedDateTimeField = value
            Me.RaisePropertyChanged("UpdatedDateTime")
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property UpdatedDateTimeSpecified() As Boolean
        Get
            Return Me.updatedDateTimeFieldSpecified
        End Get
        Set(value As Boolean)
            Me.updatedDateTimeFieldSpecified = value
            Me.RaisePropertyChanged("UpdatedDateTimeSpecified")
        End Set
    End Property

    ''' <summary>
    ''' Listeners added here are notified by every setter, including the setters of the Specified
    ''' flags.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        ' PropertyChangedEvent is the hidden delegate field VB creates for the event. Copying it
        ' to a local means a handler removed between the check and the call cannot leave Nothing
        ' to invoke.
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            ' Handlers run synchronously on the setter's thread before the setter returns.
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
End Namespace
