' Defines the data types for a SOAP service client: one WCF message contract that carries a
' deactivation request, and several XmlSerializer-mapped classes for analysis processing updates
' and borehole geotech report reads. The request class is a plain carrier, and its public fields
' become ordered body elements inside one wrapper element. Every other class keeps its values in
' private backing fields and exposes them through properties. Each setter stores the value and
' then raises PropertyChanged with the property's own name, so bound listeners hear of every
' assignment. Optional integer elements are paired with Boolean Specified flags that decide
' whether the element is written at all, and the response classes nest a receiptStruktur alongside
' their payload.
Namespace BBoringTest20

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(WrapperName:="DeactivateResultsRequest", WrapperNamespace:="urn:oio:miljoeportal:stanlab:1.0.0", IsWrapped:=true)>  _
    Partial Public Class DeactivateResultsRequest
        
        ''' <summary>
        ''' The Order values 0 to 3 fix the sequence of the body elements inside the
        ''' DeactivateResultsRequest wrapper. Renumbering them, or giving two members the same
        ''' value, changes the element order on the wire.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=0)>  _
        Public SystemText As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=1)>  _
        Public AnalysisTypeText As String
        
        ''' <summary>
        ''' When serialized with XmlSerializer, XmlElementAttribute on an array field writes each
        ''' item as its own repeated AnalysisIdentifier element instead of nesting the items under a
        ''' container element. A Nothing array and an empty array both produce no elements.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute("AnalysisIdentifier")>  _
        Public AnalysisIdentifier() As String
        
        ''' <summary>
        ''' Same flat repeated-element layout as AnalysisIdentifier. The two arrays are independent,
        ''' and nothing here requires them to have equal lengths.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="urn:oio:miljoeportal:stanlab:1.0.0", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute("AnalysisResultIdentifier")>  _
        Public AnalysisResultIdentifier() As String
        
        ''' <summary>
        ''' A parameterless constructor is required so the serialization infrastructure can create
        ''' an instance before it fills the fields.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Copies each argument into the field of the same name. Me. is needed because the
        ''' parameters shadow the fields.
        ''' </summary>
        Public Sub New(ByVal SystemText As String, ByVal AnalysisTypeText As String, ByVal AnalysisIdentifier() As String, ByVal AnalysisResultIdentifier() As String)
            MyBase.New
            Me.SystemText = SystemText
            Me.AnalysisTypeText = AnalysisTypeText
            ' Array assignment stores the reference, not a copy. Later changes to the caller's
            ' array elements therefore show up in this message.
            Me.AnalysisIdentifier = AnalysisIdentifier
            Me.AnalysisResultIdentifier = AnalysisResultIdentifier
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class analysisProcessingUpdateStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Nothing until set. XmlSerializer omits the element for a Nothing reference, so a new
        ''' instance serializes as an empty wrapper.
        ''' </summary>
        Private analysisProcessingStrukturField As analysisProcessingStruktur
        
        ''' <summary>
        ''' Setting this replaces the whole nested structure. The notification covers this property
        ''' only. Later edits inside the nested object raise that object's own PropertyChanged, not
        ''' this one.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property analysisProcessingStruktur() As analysisProcessingStruktur
            Get
                Return Me.analysisProcessingStrukturField
            End Get
            Set
                Me.analysisProcessingStrukturField = value
                ' Raised on every assignment, even when the new value equals the old one.
                ' Listeners may therefore see repeated notifications.
                Me.RaisePropertyChanged("analysisProcessingStruktur")
            End Set
        End Property
        
        ''' <summary>
        ''' The INotifyPropertyChanged event that data binding subscribes to. With no handlers
        ''' attached, RaiseEvent does nothing, so setters stay cheap when nothing listens.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Called by every setter in this class. The name passed must match the property name
        ''' exactly, because listeners compare it as text. It is Protected so a partial or derived
        ''' class can signal changes too.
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
    Partial Public Class analysisProcessingStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing fields for the seven elements written in Order 0 to 6. Each integer field has a
        ''' Boolean companion that starts as False.
        ''' </summary>
        Private analysisResultIdentifierField As String
        
        Private analysisTypeTextField As String
        
        ''' <summary>
        ''' filtering and filteringSpecified form a pair. XmlSerializer writes the filtering element
        ''' only when the flag is True, and it sets the flag to True when it reads the element. Both
        ''' start as 0 and False, so a new instance omits the element.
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
        ''' String elements have no Specified flag. A Nothing string omits the element, while an
        ''' empty string still writes an empty element.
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
        ''' The setter does not touch filteringSpecified. For example, setting filtering to 5 while
        ''' the flag is still False leaves the element out of the XML. Setting only the flag to True
        ''' writes the default 0. Callers must set both the value and the flag.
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
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer finds it by the name
        ''' filtering plus Specified, so renaming either member breaks the pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property filteringSpecified() As Boolean
            Get
                Return Me.filteringFieldSpecified
            End Get
            Set
                Me.filteringFieldSpecified = value
                Me.RaisePropertyChanged("filteringSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Same value and flag convention as filtering: preprocessing is written only while
        ''' preprocessingSpecified is True.
        ''' </summary>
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
        ''' Same value and flag convention: the element appears only when
        ''' sc1026FractionationMethodCodeSpecified is True.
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
        
        ''' <summary>
        ''' Same value and flag convention, controlled by sc1027PreservationMethodCodeSpecified.
        ''' </summary>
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
        ''' sortNo is the last element (Order 6) and follows the same rule. For example, sortNo of 3
        ''' with sortNoSpecified False is omitted from the output.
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
        ''' Every setter in this class calls this, including the Specified setters. Assigning both a
        ''' value and its flag therefore raises two notifications.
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
    Partial Public Class analysisProcessingUpdateResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the receipt returned by the update call. If the response carries no
        ''' receiptStruktur element, the property stays Nothing, so readers should check for that
        ''' before using it.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeGeotechReportReadStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Unlike fileId in boreholeGeotechReportStruktur, this fileId has no Specified flag. It is
        ''' always written, as 0 if it was never set.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeGeotechReportReadResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The response carries the report structure and a receipt as two sibling elements. Either
        ''' may be Nothing if the corresponding element is absent.
        ''' </summary>
        Private boreholeGeotechReportStrukturField As boreholeGeotechReportStruktur
        
        Private receiptStrukturField As receiptStruktur
        
        ''' <summary>
        ''' The report comes first (Order 0), ahead of the receipt (Order 1), which matches the
        ''' element sequence of the response.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeGeotechReportStruktur() As boreholeGeotechReportStruktur
            Get
                Return Me.boreholeGeotechReportStrukturField
            End Get
            Set
                Me.boreholeGeotechReportStrukturField = value
                Me.RaisePropertyChanged("boreholeGeotechReportStruktur")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class boreholeGeotechReportStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing fields for the report data. Only fileId and versionNr are optional integers with
        ''' Specified flags. dguNr and url are strings, left out when Nothing.
        ''' </summary>
        Private dguNrField As String
        
        Private fileIdField As Integer
        
        Private fileIdFieldSpecified As Boolean
        
        Private urlField As String
        
        Private versionNrField As Integer
        
        Private versionNrFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property dguNr() As String
            Get
                Return Me.dguNrField
            End Get
            Set
                Me.dguNrField = value
                Me.RaisePropertyChanged("dguNr")
            End Set
        End Property
        
        ''' <summary>
        ''' fileId is optional here and appears only when fileIdSpecified is True. Setting fileId
        ''' alone does not set the flag.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property fileId() As Integer
            Get
                Return Me.fileIdField
            End Get
            Set
                Me.fileIdField = value
                Me.RaisePropertyChanged("fileId")
            End Set
        End Property
        
        ''' <summary>
        ''' On deserialization, the flag tells a reader whether fileId was present or is just the
        ''' default 0.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fileIdSpecified() As Boolean
            Get
                Return Me.fileIdFieldSpecified
            End Get
            Set
                Me.fileIdFieldSpecified = value
                Me.RaisePropertyChanged("fileIdSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' A plain string element written at Order 2, between fileId and versionNr. It is omitted
        ''' when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property url() As String
            Get
                Return Me.urlField
            End Get
            Set
                Me.urlField = value
                Me.RaisePropertyChanged("url")
            End Set
        End Property
        
        ''' <summary>
        ''' versionNr uses the same pairing. For example, reading an XML document without a
        ''' versionNr element leaves versionNr at 0 and versionNrSpecified at False.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property versionNr() As Integer
            Get
                Return Me.versionNrField
            End Get
            Set
                Me.versionNrField = value
                Me.RaisePropertyChanged("versionNr")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property versionNrSpecified() As Boolean
            Get
                Return Me.versionNrFieldSpecified
            End Get
            Set
                Me.versionNrFieldSpecified = value
                Me.RaisePropertyChanged("versionNrSpecified")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same change notification helper as the other classes. Each class declares its own copy
        ''' because none of them shares a base type other than Object.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
