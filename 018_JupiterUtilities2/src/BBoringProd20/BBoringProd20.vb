' Defines XML-serializable data classes for a water-sample update message. A
' waterSampleUpdateStruktur wraps one waterSampleContentStruktur, which holds identifier blocks
' for the sample, sample site, borehole and plant, followed by sample data and a list of analyses.
' XmlSerializer walks this graph top-down, and the XmlElementAttribute Order values in each class
' fix the sequence of that class's child elements. Optional numeric values come in pairs: a value
' property and an XmlIgnore'd companion ending in Specified that decides whether the element is
' written. Every setter stores its value and then calls its own class's RaisePropertyChanged, so
' listeners hear of each assignment.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace BBoringProd20

    ''' <summary>
    ''' Outermost type of the message, with a single child. With that child left as Nothing, it
    ''' serializes as an empty element. XmlTypeAttribute puts the type in the service's namespace,
    ''' and every class below repeats the same namespace string, so a change to it must be made in
    ''' all of them to keep the message consistent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class waterSampleUpdateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Stays Nothing until set or filled by deserialization; while Nothing, the serializer
        ''' writes no element for it.
        ''' </summary>
        Private waterSampleContentStrukturField As waterSampleContentStruktur

        ''' <summary>
        ''' Form Unqualified writes the child element without the enclosing type's namespace. With
        ''' no explicit name, the element takes the property name, here starting in lowercase,
        ''' unlike the capitalised element names used by waterSampleContentStruktur.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property waterSampleContentStruktur() As waterSampleContentStruktur
            Get
                Return Me.waterSampleContentStrukturField
            End Get
            Set
                Me.waterSampleContentStrukturField = value
                ' The event is raised after the field is written, so a handler that reads the
                ' property back sees the new value; it fires on every assignment, even one that
                ' stores the same value again.
                Me.RaisePropertyChanged("waterSampleContentStruktur")
            End Set
        End Property

        ''' <summary>
        ''' Declared as a Visual Basic event, so subscribers are kept in the implicit
        ''' PropertyChangedEvent field that RaisePropertyChanged reads.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Protected so a subclass can announce its own changes. Each class in this file carries an
        ''' identical copy, because they all inherit directly from Object and share no base.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate to a local first means a handler removed on another thread
            ' between the check and the call cannot turn the call into a null dereference.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' On a fresh object nobody has subscribed, the field is Nothing, and the notification
            ' is skipped entirely.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Body of an update: seven child elements written in Order 0 to 6, with the four identifier
    ''' blocks first, then sample and water-sample data, then the analyses. Nothing here requires
    ''' any particular block to be present; any of them may be Nothing and is then left out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class waterSampleContentStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private sampleIdentifierStrukturField As sampleIdentifierStruktur

        Private sampleSiteIdentifierStrukturField As sampleSiteIdentifierStruktur

        Private boreholeIdentifierStrukturField As boreholeIdentifierStruktur

        Private plantIdentifierStrukturField As plantIdentifierStruktur

        Private sampleStrukturField As sampleStruktur

        Private waterSampleStrukturField As waterSampleStruktur

        ''' <summary>
        ''' Array of analyses. Nothing or a zero-length array produces no AnalysisStruktur elements
        ''' at all.
        ''' </summary>
        Private analysisStrukturField() As analysisStruktur

        ''' <summary>
        ''' The element name comes from the property name, so the XML uses SampleIdentifierStruktur
        ''' with a capital S. Renaming the property changes the wire format unless a name is added
        ''' to the attribute. Once one member has Order, XmlSerializer requires it on every
        ''' serialized member, so a new property here needs an Order too.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property SampleIdentifierStruktur() As sampleIdentifierStruktur
            Get
                Return Me.sampleIdentifierStrukturField
            End Get
            Set
                Me.sampleIdentifierStrukturField = value
                Me.RaisePropertyChanged("SampleIdentifierStruktur")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property SampleSiteIdentifierStruktur() As sampleSiteIdentifierStruktur
            Get
                Return Me.sampleSiteIdentifierStrukturField
            End Get
            Set
                Me.sampleSiteIdentifierStrukturField = value
                Me.RaisePropertyChanged("SampleSiteIdentifierStruktur")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property BoreholeIdentifierStruktur() As boreholeIdentifierStruktur
            Get
                Return Me.boreholeIdentifierStrukturField
            End Get
            Set
                Me.boreholeIdentifierStrukturField = value
                Me.RaisePropertyChanged("BoreholeIdentifierStruktur")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property PlantIdentifierStruktur() As plantIdentifierStruktur
            Get
                Return Me.plantIdentifierStrukturField
            End Get
            Set
                Me.plantIdentifierStrukturField = value
                Me.RaisePropertyChanged("PlantIdentifierStruktur")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property SampleStruktur() As sampleStruktur
            Get
                Return Me.sampleStrukturField
            End Get
            Set
                Me.sampleStrukturField = value
                Me.RaisePropertyChanged("SampleStruktur")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property WaterSampleStruktur() As waterSampleStruktur
            Get
                Return Me.waterSampleStrukturField
            End Get
            Set
                Me.waterSampleStrukturField = value
                Me.RaisePropertyChanged("WaterSampleStruktur")
            End Set
        End Property

        ''' <summary>
        ''' An array property marked with XmlElementAttribute is flattened: each item becomes its
        ''' own AnalysisStruktur sibling element, with no wrapper. Three analyses produce three
        ''' consecutive AnalysisStruktur elements after WaterSampleStruktur; on reading, consecutive
        ''' elements are gathered back into the array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("AnalysisStruktur", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property AnalysisStruktur() As analysisStruktur()
            Get
                Return Me.analysisStrukturField
            End Get
            Set
                Me.analysisStrukturField = value
                ' Only replacing the whole array raises the event. Changing an item inside the
                ' existing array runs no setter here and notifies nobody.
                Me.RaisePropertyChanged("AnalysisStruktur")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' The propertyName values passed in are literal strings matching the property names, so
        ''' renaming a property without changing its string leaves listeners that filter by name
        ''' unaware of it.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Identifies a sample by a project string and an optional integer sampleId.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class sampleIdentifierStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private projectField As String

        ''' <summary>
        ''' Starts at 0, and 0 is also what a reader sees after deserialization when the element was
        ''' absent; sampleIdSpecified is what tells the two cases apart.
        ''' </summary>
        Private sampleIdField As Integer

        ''' <summary>
        ''' False by default, so a sampleId that is set without also setting this flag stays out of
        ''' the XML. For example, sampleId = 42 with the flag left False writes only the project
        ''' element.
        ''' </summary>
        Private sampleIdFieldSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property project() As String
            Get
                Return Me.projectField
            End Get
            Set
                ' A Nothing project is omitted from the XML, while an empty string is written as
                ' an empty element.
                Me.projectField = value
                Me.RaisePropertyChanged("project")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property sampleId() As Integer
            Get
                Return Me.sampleIdField
            End Get
            Set
                Me.sampleIdField = value
                Me.RaisePropertyChanged("sampleId")
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer recognises the name
        ''' pattern member plus Specified: it checks the flag before writing sampleId and sets it
        ''' True when a sampleId element is read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleIdSpecified() As Boolean
            Get
                Return Me.sampleIdFieldSpecified
            End Get
            Set
                Me.sampleIdFieldSpecified = value
                Me.RaisePropertyChanged("sampleIdSpecified")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Identifies a sample site. sampleSiteId is always written; measuringSiteType, sampleBottom
    ''' and sampleTop appear only when their flags are True. The Order values put sampleBottom
    ''' before sampleSiteId and sampleTop after it, so the element sequence is not grouped by
    ''' meaning.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class sampleSiteIdentifierStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private measuringSiteTypeField As Integer

        Private measuringSiteTypeFieldSpecified As Boolean

        Private sampleBottomField As Double

        Private sampleBottomFieldSpecified As Boolean

        ''' <summary>
        ''' Has no Specified companion, so it is always serialized. A site object that was never
        ''' assigned an id is sent with sampleSiteId 0.
        ''' </summary>
        Private sampleSiteIdField As Integer

        Private sampleTopField As Double

        Private sampleTopFieldSpecified As Boolean

        ''' <summary>
        ''' The Integer is written as plain decimal text. Any value outside the Integer range in
        ''' incoming XML makes deserialization fail rather than wrap around.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property measuringSiteType() As Integer
            Get
                Return Me.measuringSiteTypeField
            End Get
            Set
                Me.measuringSiteTypeField = value
                Me.RaisePropertyChanged("measuringSiteType")
            End Set
        End Property

        ''' <summary>
        ''' The flag is independent of the value. Setting measuringSiteType to 0 with the flag True
        ''' writes a 0 element, and with the flag False any value, nonzero included, is silently
        ''' dropped.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property measuringSiteTypeSpecified() As Boolean
            Get
                Return Me.measuringSiteTypeFieldSpecified
            End Get
            Set
                Me.measuringSiteTypeFieldSpecified = value
                Me.RaisePropertyChanged("measuringSiteTypeSpecified")
            End Set
        End Property

        ''' <summary>
        ''' Doubles are written in invariant XML format, so 12.5 appears as 12.5 regardless of the
        ''' machine's culture settings.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property sampleBottom() As Double
            Get
                Return Me.sampleBottomField
            End Get
            Set
                Me.sampleBottomField = value
                Me.RaisePropertyChanged("sampleBottom")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleBottomSpecified() As Boolean
            Get
                Return Me.sampleBottomFieldSpecified
            End Get
            Set
                Me.sampleBottomFieldSpecified = value
                Me.RaisePropertyChanged("sampleBottomSpecified")
            End Set
        End Property

        ''' <summary>
        ''' Assigning sampleSiteId needs no flag; compare measuringSiteType above, which stays
        ''' hidden until its Specified companion is set.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property sampleSiteId() As Integer
            Get
                Return Me.sampleSiteIdField
            End Get
            Set
                Me.sampleSiteIdField = value
                Me.RaisePropertyChanged("sampleSiteId")
            End Set
        End Property

        ''' <summary>
        ''' Nothing here checks that sampleTop and sampleBottom are ordered relative to each other;
        ''' any two Doubles are accepted and written as given.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property sampleTop() As Double
            Get
                Return Me.sampleTopField
            End Get
            Set
                Me.sampleTopField = value
                Me.RaisePropertyChanged("sampleTop")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleTopSpecified() As Boolean
            Get
                Return Me.sampleTopFieldSpecified
            End Get
            Set
                Me.sampleTopFieldSpecified = value
                Me.RaisePropertyChanged("sampleTopSpecified")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Identifies a sampling point in a borehole. boreholeNo and dataOwner are strings, written
    ''' whenever they are not Nothing. intakeNo, sampleBottom, sampleTop and topOfIntake are
    ''' optional numbers, each gated by its own Specified flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class boreholeIdentifierStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Kept as a String, so any formatting of the borehole number, including spaces or leading
        ''' zeros, passes through unchanged.
        ''' </summary>
        Private boreholeNoField As String

        Private dataOwnerField As String

        Private intakeNoField As Integer

        ''' <summary>
        ''' Must be set True alongside intakeNo for the intake number to be sent; otherwise the
        ''' element is omitted and the value stays local.
        ''' </summary>
        Private intakeNoFieldSpecified As Boolean

        ''' <summary>
        ''' Same name and Order slot pattern as in sampleSiteIdentifierStruktur, but a separate
        ''' field; values assigned to one block are not shared with the other.
        ''' </summary>
        Private sampleBottomField As Double

        Private sampleBottomFieldSpecified As Boolean

        Private sampleTopField As Double

        Private sampleTopFieldSpecified As Boolean

        Private topOfIntakeField As Double

        Private topOfIntakeFieldSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                Me.boreholeNoField = value
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property dataOwner() As String
            Get
                Return Me.dataOwnerField
            End Get
            Set
                Me.dataOwnerField = value
                Me.RaisePropertyChanged("dataOwner")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property intakeNo() As Integer
            Get
                Return Me.intakeNoField
            End Get
            Set
                Me.intakeNoField = value
                Me.RaisePropertyChanged("intakeNo")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property intakeNoSpecified() As Boolean
            Get
                Return Me.intakeNoFieldSpecified
            End Get
            Set
                Me.intakeNoFieldSpecified = value
                Me.RaisePropertyChanged("intakeNoSpecified")
            End Set
        End Property

        ''' <summary>
        ''' Order 3 here, after intakeNo, whereas the same-named element in
        ''' sampleSiteIdentifierStruktur sits at Order 1. Each class orders its elements
        ''' independently.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property sampleBottom() As Double
            Get
                Return Me.sampleBottomField
            End Get
            Set
                Me.sampleBottomField = value
                Me.RaisePropertyChanged("sampleBottom")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleBottomSpecified() As Boolean
            Get
                Return Me.sampleBottomFieldSpecified
            End Get
            Set
                Me.sampleBottomFieldSpecified = value
                Me.RaisePropertyChanged("sampleBottomSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property sampleTop() As Double
            Get
                Return Me.sampleTopField
            End Get
            Set
                Me.sampleTopField = value
                Me.RaisePropertyChanged("sampleTop")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleTopSpecified() As Boolean
            Get
                Return Me.sampleTopFieldSpecified
            End Get
            Set
                Me.sampleTopFieldSpecified = value
                Me.RaisePropertyChanged("sampleTopSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property topOfIntake() As Double
            Get
                Return Me.topOfIntakeField
            End Get
            Set
                Me.topOfIntakeField = value
                Me.RaisePropertyChanged("topOfIntake")
            End Set
        End Property

        ''' <summary>
        ''' After deserialization, these flags record which optional elements were present, so code
        ''' can tell a missing topOfIntake from one whose value is 0.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property topOfIntakeSpecified() As Boolean
            Get
                Return Me.topOfIntakeFieldSpecified
            End Get
            Set
                Me.topOfIntakeFieldSpecified = value
                Me.RaisePropertyChanged("topOfIntakeSpecified")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Identifies a plant. plantId is always written. measuringSiteNo, measuringStationId and
    ''' pipePostalCode are optional with Specified flags, and pipeAddress and pipeSite are strings
    ''' omitted when Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class plantIdentifierStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private measuringSiteNoField As Integer

        Private measuringSiteNoFieldSpecified As Boolean

        Private measuringStationIdField As Integer

        Private measuringStationIdFieldSpecified As Boolean

        Private pipeAddressField As String

        ''' <summary>
        ''' Stored as an Integer, so leading zeros are not kept: an incoming 0800 is read as 800 and
        ''' written back as 800.
        ''' </summary>
        Private pipePostalCodeField As Integer

        Private pipePostalCodeFieldSpecified As Boolean

        Private pipeSiteField As String

        ''' <summary>
        ''' Has no Specified flag, so it always goes out, as 0 if never assigned.
        ''' </summary>
        Private plantIdField As Integer

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property measuringSiteNo() As Integer
            Get
                Return Me.measuringSiteNoField
            End Get
            Set
                Me.measuringSiteNoField = value
                Me.RaisePropertyChanged("measuringSiteNo")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property measuringSiteNoSpecified() As Boolean
            Get
                Return Me.measuringSiteNoFieldSpecified
            End Get
            Set
                Me.measuringSiteNoFieldSpecified = value
                Me.RaisePropertyChanged("measuringSiteNoSpecified")
            End Set
        End Property

        ''' <summary>
        ''' measuringStationId follows measuringSiteNo in the output (Order 1 after 0). Both are
        ''' optional and can be sent together, separately, or not at all.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property measuringStationId() As Integer
            Get
                Return Me.measuringStationIdField
            End Get
            Set
                Me.measuringStationIdField = value
                Me.RaisePropertyChanged("measuringStationId")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property measuringStationIdSpecified() As Boolean
            Get
                Return Me.measuringStationIdFieldSpecified
            End Get
            Set
                Me.measuringStationIdFieldSpecified = value
                Me.RaisePropertyChanged("measuringStationIdSpecified")
            End Set
        End Property

        ''' <summary>
        ''' Free text written as given. A Nothing value drops the element, while an empty string
        ''' still sends an empty pipeAddress element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property pipeAddress() As String
            Get
                Return Me.pipeAddressField
            End Get
            Set
                Me.pipeAddressField = value
                Me.RaisePropertyChanged("pipeAddress")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property pipePostalCode() As Integer
            Get
                Return Me.pipePostalCodeField
            End Get
            Set
                Me.pipePostalCodeField = value
                Me.RaisePropertyChanged("pipePostalCode")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property pipePostalCodeSpecified() As Boolean
            Get
                Return Me.pipePostalCodeFieldSpecified
            End Get
            Set
                Me.pipePostalCodeFieldSpecified = value
                Me.RaisePropertyChanged("pipePostalCodeSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property pipeSite() As String
            Get
                Return Me.pipeSiteField
            End Get
            Set
                Me.pipeSiteField = value
                Me.RaisePropertyChanged("pipeSite")
            End Set
        End Property

        ''' <summary>
        ''' The last element in this block's sequence. Since it cannot be omitted, callers must
        ''' assign it before serializing to avoid sending 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property plantId() As Integer
            Get
                Return Me.plantIdField
            End Get
            Set
                Me.plantIdField = value
                Me.RaisePropertyChanged("plantId")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Same pattern as the other classes: the local copy guards against concurrent
        ''' unsubscription, and nothing is raised when there are no listeners.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

End Namespace
