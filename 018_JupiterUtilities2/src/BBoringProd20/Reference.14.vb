' Defines the data shapes exchanged with a SOAP service through WCF and the XmlSerializer.
' DeactivateResultsRequest is a message contract: its four body members become child elements of
' one wrapper element. The remaining classes are XML types in the service namespace, and their
' properties map to unqualified child elements. Each XML type keeps its data in private backing
' fields and raises PropertyChanged from every property setter, so listeners see each assignment.
' Integer members of analysisProcessingStruktur are sent only when their paired Specified flag is
' True, so callers must set both the value and the flag.
Namespace BBoringProd20

    ''' <summary>
    ''' IsWrapped is True, so the serializer writes one DeactivateResultsRequest element in the
    ''' urn:oio namespace and places the four public fields inside it, following the Order values 0
    ''' through 3.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="DeactivateResultsRequest", WrapperNamespace:="urn:oio:miljoeportal:stanlab:1.0.0", IsWrapped:=true)>  _
    Public Class DeactivateResultsRequest

        ''' <summary>
        ''' These are public fields rather than properties, and the message contract serializer
        ''' reads and writes them directly; nothing here checks them for Nothing or empty values.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=0)>  _
        Public SystemText As String

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=1)>  _
        Public AnalysisTypeText As String

        ''' <summary>
        ''' Because XmlElement names this member, the XmlSerializer writes each array item as its
        ''' own AnalysisIdentifier element directly inside the wrapper, with no enclosing array
        ''' element; two identifiers give two sibling AnalysisIdentifier elements.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute("AnalysisIdentifier")>  _
        Public AnalysisIdentifier() As String

        ''' <summary>
        ''' Uses the same flat layout as AnalysisIdentifier. The two arrays are independent, and
        ''' nothing here requires them to have equal lengths or matching positions.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute("AnalysisResultIdentifier")>  _
        Public AnalysisResultIdentifier() As String

        ''' <summary>
        ''' The parameterless constructor lets the serializer create an instance before it fills the
        ''' fields while reading a message.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Fills all four body members in one call. The parameter names shadow the fields, which is
        ''' why each assignment is qualified with Me.
        ''' </summary>
        Public Sub New(ByVal SystemText As String, ByVal AnalysisTypeText As String, ByVal AnalysisIdentifier() As String, ByVal AnalysisResultIdentifier() As String)
            MyBase.New
            Me.SystemText = SystemText
            Me.AnalysisTypeText = AnalysisTypeText
            ' Arrays are reference types, so the request shares the caller's arrays. Changing an
            ' element of the caller's array before the message is sent changes what is sent.
            Me.AnalysisIdentifier = AnalysisIdentifier
            Me.AnalysisResultIdentifier = AnalysisResultIdentifier
        End Sub
    End Class

    ''' <summary>
    ''' An XML type in the service namespace whose only content is a single
    ''' analysisProcessingStruktur child element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class analysisProcessingUpdateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Holds Nothing until assigned. Since IsNullable is not set, the XmlSerializer leaves the
        ''' child element out while it is Nothing.
        ''' </summary>
        Private analysisProcessingStrukturField As analysisProcessingStruktur

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property analysisProcessingStruktur() As analysisProcessingStruktur
            Get
                Return Me.analysisProcessingStrukturField
            End Get
            Set
                Me.analysisProcessingStrukturField = value
                ' The event is raised after the field is stored, so handlers that read the
                ' property see the new value. It fires on every assignment, even when the same
                ' reference is set again.
                Me.RaisePropertyChanged("analysisProcessingStruktur")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' In VB, RaiseEvent does nothing when no handler is attached, so setters called with no
        ''' listeners, such as during deserialization, only allocate the event arguments.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Carries the fields of one processing record. The element Order values 0 to 6 fix the
    ''' sequence of children the serializer writes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class analysisProcessingStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private analysisResultIdentifierField As String

        Private analysisTypeTextField As String

        ''' <summary>
        ''' An Integer field defaults to 0, so on its own it cannot tell "0 was sent" from "nothing
        ''' was sent"; the matching Specified field records that difference.
        ''' </summary>
        Private filteringField As Integer

        Private filteringFieldSpecified As Boolean

        Private preprocessingField As Integer

        Private preprocessingFieldSpecified As Boolean

        Private sc1026FractionationMethodCodeField As Integer

        Private sc1026FractionationMethodCodeFieldSpecified As Boolean

        Private sc1027PreservationMethodCodeField As Integer

        Private sc1027PreservationMethodCodeFieldSpecified As Boolean

        Private sortNoField As Integer

        Private sortNoFieldSpecified As Boolean

        ''' <summary>
        ''' Strings have no Specified flag; a Nothing value is simply omitted from the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property analysisResultIdentifier() As String
            Get
                Return Me.analysisResultIdentifierField
            End Get
            Set
                Me.analysisResultIdentifierField = value
                Me.RaisePropertyChanged("analysisResultIdentifier")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property analysisTypeText() As String
            Get
                Return Me.analysisTypeTextField
            End Get
            Set
                Me.analysisTypeTextField = value
                Me.RaisePropertyChanged("analysisTypeText")
            End Set
        End Property

        ''' <summary>
        ''' The XmlSerializer writes filtering only when filteringSpecified is True. Setting
        ''' filtering alone leaves the flag False, so a value of 5 assigned without also setting
        ''' filteringSpecified = True never appears in the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property filtering() As Integer
            Get
                Return Me.filteringField
            End Get
            Set
                Me.filteringField = value
                Me.RaisePropertyChanged("filtering")
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer pairs it with filtering
        ''' through the Specified naming convention and sets it to True when a filtering element is
        ''' read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property filteringSpecified() As Boolean
            Get
                Return Me.filteringFieldSpecified
            End Get
            Set
                ' Setting the flag raises its own PropertyChanged, separate from the one for
                ' filtering, so a listener sees two notifications when both are assigned.
                Me.filteringFieldSpecified = value
                Me.RaisePropertyChanged("filteringSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property preprocessing() As Integer
            Get
                Return Me.preprocessingField
            End Get
            Set
                Me.preprocessingField = value
                Me.RaisePropertyChanged("preprocessing")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property preprocessingSpecified() As Boolean
            Get
                Return Me.preprocessingFieldSpecified
            End Get
            Set
                Me.preprocessingFieldSpecified = value
                Me.RaisePropertyChanged("preprocessingSpecified")
            End Set
        End Property

        ''' <summary>
        ''' This is the same value-plus-flag pair as filtering. Nothing here restricts the code, so
        ''' any Integer, including a negative one, is accepted and sent once its flag is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property sc1026FractionationMethodCode() As Integer
            Get
                Return Me.sc1026FractionationMethodCodeField
            End Get
            Set
                Me.sc1026FractionationMethodCodeField = value
                Me.RaisePropertyChanged("sc1026FractionationMethodCode")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sc1026FractionationMethodCodeSpecified() As Boolean
            Get
                Return Me.sc1026FractionationMethodCodeFieldSpecified
            End Get
            Set
                Me.sc1026FractionationMethodCodeFieldSpecified = value
                Me.RaisePropertyChanged("sc1026FractionationMethodCodeSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property sc1027PreservationMethodCode() As Integer
            Get
                Return Me.sc1027PreservationMethodCodeField
            End Get
            Set
                Me.sc1027PreservationMethodCodeField = value
                Me.RaisePropertyChanged("sc1027PreservationMethodCode")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sc1027PreservationMethodCodeSpecified() As Boolean
            Get
                Return Me.sc1027PreservationMethodCodeFieldSpecified
            End Get
            Set
                Me.sc1027PreservationMethodCodeFieldSpecified = value
                Me.RaisePropertyChanged("sc1027PreservationMethodCodeSpecified")
            End Set
        End Property

        ''' <summary>
        ''' sortNo follows the same pairing rule. With Order 6, it is written as the last child
        ''' element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property sortNo() As Integer
            Get
                Return Me.sortNoField
            End Get
            Set
                Me.sortNoField = value
                Me.RaisePropertyChanged("sortNo")
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sortNoSpecified() As Boolean
            Get
                Return Me.sortNoFieldSpecified
            End Get
            Set
                Me.sortNoFieldSpecified = value
                Me.RaisePropertyChanged("sortNoSpecified")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Each class declares its own event and raiser because it inherits directly from Object
        ''' and shares no base type with the others.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' A response type whose only content is a receiptStruktur child. If the XML lacks that
    ''' element, the property stays Nothing, so callers must check it before reading the receipt.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class analysisProcessingUpdateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Stays Nothing until it is set by the caller or filled from a received element.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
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
    ''' An XML type holding only one Integer, fileId, in the service namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Public Class boreholeGeotechReportReadStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Unlike the Integer members of analysisProcessingStruktur, fileId has no Specified flag,
        ''' so it is always written, and it is written as 0 if never assigned.
        ''' </summary>
        Private fileIdField As Integer

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property fileId() As Integer
            Get
                Return Me.fileIdField
            End Get
            Set
                Me.fileIdField = value
                Me.RaisePropertyChanged("fileId")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

End Namespace
