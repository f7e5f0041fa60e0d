' Four XML-serializable record classes identify a sample, a sample site, a borehole intake and a
' plant, and each maps its values to unqualified XML elements in a fixed order. Every property
' setter stores the value in a private backing field first and then calls that class's
' RaisePropertyChanged with the property's own name. Numeric members that the XML may leave out
' are paired with an XmlIgnore Boolean property ending in Specified, which XmlSerializer reads
' when writing and sets when reading. The value and its flag are separate, so a caller sets both.
' String members have no flag; XmlSerializer omits the element when the string is Nothing.
#Region "BBoringTest20"
Namespace BBoringTest20
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class sampleIdentifierStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the project text. It has no Specified companion, so the element appears whenever
        ''' the value is non-Nothing and is dropped when it is Nothing.
        ''' </summary>
        Private projectField As String
        
        Private sampleIdField As Integer
        
        ''' <summary>
        ''' Decides whether sampleId is written. Its default is False, so a freshly built instance
        ''' omits sampleId even when sampleIdField holds a nonzero number.
        ''' </summary>
        Private sampleIdFieldSpecified As Boolean
        
        ''' <summary>
        ''' Order values 0 and 1 fix the element sequence. The serializer requires Order on every
        ''' serialized member once any member of the type uses it, so a new property needs an Order
        ''' too.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property project() As String
            Get
                Return Me.projectField
            End Get
            Set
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
        ''' XmlIgnore keeps this flag out of the XML itself. By naming convention, XmlSerializer
        ''' pairs it with sampleId. For example, sampleId = 7 with the flag False writes only
        ''' project, and reading a document that contains sampleId sets the flag to True.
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
        
        ''' <summary>
        ''' Shared by all setters of this class. Handlers receive the instance as sender and the
        ''' changed property's name.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Raises on every assignment, even when the new value equals the old one. VB's RaiseEvent
        ''' does nothing when no handler is attached, so there is no null check.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class sampleSiteIdentifierStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Integer backing value for measuringSiteType. Like every field here, it defaults to 0
        ''' until assigned.
        ''' </summary>
        Private measuringSiteTypeField As Integer
        
        ''' <summary>
        ''' Controls whether measuringSiteType is written. The field value alone cannot show
        ''' absence, because 0 may be a real value.
        ''' </summary>
        Private measuringSiteTypeFieldSpecified As Boolean
        
        Private sampleBottomField As Double
        
        Private sampleBottomFieldSpecified As Boolean
        
        ''' <summary>
        ''' Unlike the other numeric members of this class, sampleSiteId has no Specified flag. It
        ''' is therefore always written, and an unset instance writes 0.
        ''' </summary>
        Private sampleSiteIdField As Integer
        
        Private sampleTopField As Double
        
        Private sampleTopFieldSpecified As Boolean
        
        ''' <summary>
        ''' Element order here is measuringSiteType, sampleBottom, sampleSiteId, sampleTop.
        ''' Reordering the Order numbers changes the XML layout that readers expect.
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
        ''' Setting measuringSiteType alone does not set this flag, and the reverse also holds.
        ''' Setting this flag to False leaves the stored number untouched while hiding it from
        ''' output.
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
        ''' Double depth value paired with sampleBottomSpecified. With the flag False, a value such
        ''' as 3.5 stays in memory but is not written.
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
        ''' Always serialized, since no Specified member exists for it. It sits between sampleBottom
        ''' and sampleTop in element order.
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
        ''' Last element of this type. Whether it appears depends on sampleTopSpecified, and the
        ''' setter does not check it against sampleBottom.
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
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeIdentifierStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Borehole text key with no presence flag. Nothing is written when it is Nothing, and an
        ''' empty string is written as an empty element.
        ''' </summary>
        Private boreholeNoField As String
        
        Private dataOwnerField As String
        
        ''' <summary>
        ''' Integer paired with intakeNoSpecified. Because 0 cannot signal absence, the flag alone
        ''' decides whether intakeNo appears.
        ''' </summary>
        Private intakeNoField As Integer
        
        Private intakeNoFieldSpecified As Boolean
        
        Private sampleBottomField As Double
        
        Private sampleBottomFieldSpecified As Boolean
        
        Private sampleTopField As Double
        
        Private sampleTopFieldSpecified As Boolean
        
        Private topOfIntakeField As Double
        
        Private topOfIntakeFieldSpecified As Boolean
        
        ''' <summary>
        ''' This class has six ordered elements, 0 through 5: boreholeNo, dataOwner, intakeNo,
        ''' sampleBottom, sampleTop, topOfIntake.
        ''' </summary>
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
        
        ''' <summary>
        ''' Assigning intakeNo raises PropertyChanged for "intakeNo" only. A listener that tracks
        ''' presence must also watch "intakeNoSpecified".
        ''' </summary>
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
        
        ''' <summary>
        ''' True after reading XML that contains intakeNo. To emit intakeNo = 2, set intakeNo = 2
        ''' and intakeNoSpecified = True.
        ''' </summary>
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
        
        ''' <summary>
        ''' sampleTop and sampleBottom are stored independently. The setters do not enforce any
        ''' ordering between the two depths.
        ''' </summary>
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
        
        ''' <summary>
        ''' Final element of the borehole record. It is written only when topOfIntakeSpecified is
        ''' True.
        ''' </summary>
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
        
        ''' <summary>
        ''' Each class declares its own event and raiser, so subscribers attach per instance and per
        ''' class.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Passes the literal name given by each setter. Renaming a property without updating its
        ''' string would notify the old name.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class plantIdentifierStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Optional integer paired with measuringSiteNoSpecified. Reading XML without this element
        ''' leaves both at their defaults of 0 and False.
        ''' </summary>
        Private measuringSiteNoField As Integer
        
        Private measuringSiteNoFieldSpecified As Boolean
        
        Private measuringStationIdField As Integer
        
        Private measuringStationIdFieldSpecified As Boolean
        
        ''' <summary>
        ''' Text member with no flag. Its presence in the XML depends only on whether it is Nothing.
        ''' </summary>
        Private pipeAddressField As String
        
        ''' <summary>
        ''' Optional integer held as a number, so any leading zeros in a code are lost. For example,
        ''' input 0800 is stored as 800 and written back as 800.
        ''' </summary>
        Private pipePostalCodeField As Integer
        
        Private pipePostalCodeFieldSpecified As Boolean
        
        Private pipeSiteField As String
        
        ''' <summary>
        ''' Plant key with no Specified flag, so it is always written; an unset instance writes 0.
        ''' </summary>
        Private plantIdField As Integer
        
        ''' <summary>
        ''' Element order for this type is measuringSiteNo, measuringStationId, pipeAddress,
        ''' pipePostalCode, pipeSite, plantId.
        ''' </summary>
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
        
        ''' <summary>
        ''' Hides measuringStationId from output when False, whatever number is stored in
        ''' measuringStationIdField.
        ''' </summary>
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
        
        ''' <summary>
        ''' Pairs with pipePostalCode. Both must be set for the postal code to reach the XML.
        ''' </summary>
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
        ''' Last element of this type. Its setter raises "plantId" just like the optional members,
        ''' even though it has no flag.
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
        
        ''' <summary>
        ''' Per-instance notification point for the plant record. Handlers see the new value already
        ''' stored, because each setter assigns before raising.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Builds a new PropertyChangedEventArgs on every call and hands it to any subscribed
        ''' handlers synchronously, on the thread that performed the assignment.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
#End Region
