' Defines XML-serializable data classes for deleting a project phase and for searching samples by
' project phase or by locality: request structures carry the criteria, and response structures
' carry a receiptStruktur plus, for searches, an array of sample identifiers. Each class keeps its
' state in private fields behind public properties, and every setter stores the value and then
' calls the class's own RaisePropertyChanged, so listeners see each assignment. Each value-type
' element is paired with an XmlIgnore'd Specified flag that XmlSerializer reads to decide whether
' to write the element, and sets when the element is found on input. The Order arguments fix the
' element sequence that is written and expected, independent of property order in source.
Option Strict On
Option Explicit On


Namespace BBoringTest20
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class projectPhaseDeleteStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing value for projectPhaseId; as an Integer it can never be Nothing, so its default
        ''' of 0 cannot be told apart from a real 0 without the flag below.
        ''' </summary>
        Private projectPhaseIdField As Integer
        
        ''' <summary>
        ''' Tells XmlSerializer whether projectPhaseId is written; it starts False, so assigning
        ''' projectPhaseId alone leaves the element out of the request. Example: projectPhaseId = 42
        ''' with this flag False writes no element, while setting it True writes a projectPhaseId
        ''' element holding 42.
        ''' </summary>
        Private projectPhaseIdFieldSpecified As Boolean
        
        ''' <summary>
        ''' Reference-typed, so it needs no companion flag: a Nothing value is left out when
        ''' serialized.
        ''' </summary>
        Private projectPhaseIdSYSField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property projectPhaseId() As Integer
            Get
                ' Returns the stored value even when projectPhaseIdSpecified is False, so callers
                ' should check the flag before trusting it.
                Return Me.projectPhaseIdField
            End Get
            Set
                Me.projectPhaseIdField = value
                ' Raised after the field is stored, so a handler that reads the property sees the
                ' new value; it fires even if the new value equals the old one.
                Me.RaisePropertyChanged("projectPhaseId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property projectPhaseIdSpecified() As Boolean
            Get
                ' After deserialization this is True only if a projectPhaseId element was present
                ' in the XML.
                Return Me.projectPhaseIdFieldSpecified
            End Get
            Set
                Me.projectPhaseIdFieldSpecified = value
                ' The flag raises its own notification, separate from projectPhaseId's, because
                ' the setter of one never touches the other.
                Me.RaisePropertyChanged("projectPhaseIdSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property projectPhaseIdSYS() As String
            Get
                Return Me.projectPhaseIdSYSField
            End Get
            Set
                ' No flag is involved here; setting Nothing drops the element on the next
                ' serialization.
                Me.projectPhaseIdSYSField = value
                Me.RaisePropertyChanged("projectPhaseIdSYS")
            End Set
        End Property
        
        ''' <summary>
        ''' Declaring the event this way makes VB create the hidden PropertyChangedEvent delegate
        ''' field that RaisePropertyChanged reads.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copies the delegate to a local first so the Nothing test and the call use the same
            ' handler list, even if a handler is removed on another thread in between.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing and the method returns without doing
            ' anything.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class projectPhaseDeleteResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the receipt returned for the delete call; it stays Nothing if the reply carried no
        ''' receiptStruktur element.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                ' Returns the stored object itself, so changes made through it do not raise this
                ' class's PropertyChanged.
                Return Me.receiptStrukturField
            End Get
            Set
                Me.receiptStrukturField = value
                ' Fires only when the whole receipt object is replaced, not when one of its own
                ' properties changes.
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same local-copy pattern as in projectPhaseDeleteStruktur, guarding against the
            ' handler list changing between the test and the call.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class sampleSearchByProjectPhaseStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Search criterion written first (Order 0); Nothing leaves it out of the request.
        ''' </summary>
        Private projectField As String
        
        ''' <summary>
        ''' As in the delete structure, this Integer is only sent when projectPhaseIdFieldSpecified
        ''' is True.
        ''' </summary>
        Private projectPhaseIdField As Integer
        
        ''' <summary>
        ''' Must be set True alongside projectPhaseId, otherwise the search is sent without a phase
        ''' id.
        ''' </summary>
        Private projectPhaseIdFieldSpecified As Boolean
        
        ''' <summary>
        ''' Written after projectPhaseId because of Order 2; a Nothing value omits it.
        ''' </summary>
        Private projectPhaseIdSYSField As String
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property projectPhaseId() As Integer
            Get
                Return Me.projectPhaseIdField
            End Get
            Set
                Me.projectPhaseIdField = value
                ' Setting the value does not turn on projectPhaseIdSpecified; the caller sets
                ' both.
                Me.RaisePropertyChanged("projectPhaseId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property projectPhaseIdSpecified() As Boolean
            Get
                Return Me.projectPhaseIdFieldSpecified
            End Get
            Set
                Me.projectPhaseIdFieldSpecified = value
                ' Listeners bound to both properties get two separate notifications when a caller
                ' sets value and flag.
                Me.RaisePropertyChanged("projectPhaseIdSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property projectPhaseIdSYS() As String
            Get
                Return Me.projectPhaseIdSYSField
            End Get
            Set
                Me.projectPhaseIdSYSField = value
                Me.RaisePropertyChanged("projectPhaseIdSYS")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Reads the hidden event field into a local so the delegate cannot turn Nothing
            ' between the check and the invocation.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class sampleSearchResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Receipt from the search call, deserialized from the element with Order 0, ahead of any
        ''' sample ids.
        ''' </summary>
        Private receiptStrukturField As receiptStruktur
        
        ''' <summary>
        ''' An array because the sampleIdStruktur element may repeat; XmlElement on an array maps
        ''' each repeated element straight into it, with no wrapping element.
        ''' </summary>
        Private sampleIdStrukturField() As sampleIdStruktur
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property receiptStruktur() As receiptStruktur
            Get
                Return Me.receiptStrukturField
            End Get
            Set
                Me.receiptStrukturField = value
                ' Replacing the receipt raises one notification named after the property, not
                ' after the field.
                Me.RaisePropertyChanged("receiptStruktur")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("sampleIdStruktur", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property sampleIdStruktur() As sampleIdStruktur()
            Get
                ' Returns the array itself, so changing an element of it in place raises no
                ' notification.
                Return Me.sampleIdStrukturField
            End Get
            Set
                ' Because IsNullable is True, a Nothing entry in this array is written as an
                ' element marked xsi:nil rather than skipped.
                Me.sampleIdStrukturField = value
                ' Fires when the whole array is replaced; adding to or changing entries inside it
                ' does not.
                Me.RaisePropertyChanged("sampleIdStruktur")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Passes Me as sender so a handler watching several instances can tell which one
                ' changed.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class sampleIdStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' String element written first (Order 0); Nothing omits it.
        ''' </summary>
        Private pcJupiterXLTableField As String
        
        Private sampleIdField As Integer
        
        ''' <summary>
        ''' When a reply is read, XmlSerializer sets this True only if a sampleId element was
        ''' present, so a sampleId of 0 with this flag False means no id was sent.
        ''' </summary>
        Private sampleIdFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property pcJupiterXLTable() As String
            Get
                Return Me.pcJupiterXLTableField
            End Get
            Set
                Me.pcJupiterXLTableField = value
                Me.RaisePropertyChanged("pcJupiterXLTable")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property sampleId() As Integer
            Get
                ' Returns 0 when no sampleId element was read; use sampleIdSpecified to
                ' distinguish that case.
                Return Me.sampleIdField
            End Get
            Set
                Me.sampleIdField = value
                ' Setting an id here does not set sampleIdSpecified; both must be set for the id
                ' to be serialized.
                Me.RaisePropertyChanged("sampleId")
            End Set
        End Property
        
        '''<remarks/>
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
                ' Invokes every subscribed handler in turn with a new PropertyChangedEventArgs
                ' naming the changed property.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
    Partial Public Class sampleSearchByLocalityStruktur
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Integer criterion; sent only when localityIdFieldSpecified is True.
        ''' </summary>
        Private localityIdField As Integer
        
        Private localityIdFieldSpecified As Boolean
        
        ''' <summary>
        ''' Written at Order 1, right after localityId; Nothing omits it.
        ''' </summary>
        Private localityIdSYSField As String
        
        Private projectField As String
        
        ''' <summary>
        ''' Date is a value type that defaults to Date.MinValue, so sampleDateEndFieldSpecified
        ''' decides whether this criterion is sent at all.
        ''' </summary>
        Private sampleDateEndField As Date
        
        Private sampleDateEndFieldSpecified As Boolean
        
        ''' <summary>
        ''' Same rule as sampleDateEndField: without its flag set, this date is never written.
        ''' </summary>
        Private sampleDateStartField As Date
        
        Private sampleDateStartFieldSpecified As Boolean
        
        Private sampledByField As String
        
        ''' <summary>
        ''' Integer criterion that, like the others, needs its Specified flag to be sent.
        ''' </summary>
        Private samplingFirmField As Integer
        
        ''' <summary>
        ''' Starts False, so samplingFirm is left out unless a caller sets this flag.
        ''' </summary>
        Private samplingFirmFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property localityId() As Integer
            Get
                ' Reads back the stored value whether or not localityIdSpecified is set.
                Return Me.localityIdField
            End Get
            Set
                Me.localityIdField = value
                ' Assigning localityId leaves localityIdSpecified unchanged.
                Me.RaisePropertyChanged("localityId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property localityIdSpecified() As Boolean
            Get
                Return Me.localityIdFieldSpecified
            End Get
            Set
                Me.localityIdFieldSpecified = value
                ' Notification for the flag is separate from the one for localityId.
                Me.RaisePropertyChanged("localityIdSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property localityIdSYS() As String
            Get
                Return Me.localityIdSYSField
            End Get
            Set
                Me.localityIdSYSField = value
                Me.RaisePropertyChanged("localityIdSYS")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property project() As String
            Get
                Return Me.projectField
            End Get
            Set
                Me.projectField = value
                ' project sits at Order 2 here but at Order 0 in
                ' sampleSearchByProjectPhaseStruktur, because each class fixes its own element
                ' sequence.
                Me.RaisePropertyChanged("project")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property sampleDateEnd() As Date
            Get
                ' Order 3 puts sampleDateEnd ahead of sampleDateStart (Order 4) in the XML; moving
                ' the properties in source changes nothing, only editing Order does.
                Return Me.sampleDateEndField
            End Get
            Set
                Me.sampleDateEndField = value
                ' Does not set sampleDateEndSpecified; a date assigned without its flag is
                ' silently omitted.
                Me.RaisePropertyChanged("sampleDateEnd")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleDateEndSpecified() As Boolean
            Get
                Return Me.sampleDateEndFieldSpecified
            End Get
            Set
                Me.sampleDateEndFieldSpecified = value
                ' Flag change raises its own notification so bound controls can track whether the
                ' end date is active.
                Me.RaisePropertyChanged("sampleDateEndSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property sampleDateStart() As Date
            Get
                Return Me.sampleDateStartField
            End Get
            Set
                Me.sampleDateStartField = value
                ' Like sampleDateEnd, sending this value also requires sampleDateStartSpecified to
                ' be True.
                Me.RaisePropertyChanged("sampleDateStart")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleDateStartSpecified() As Boolean
            Get
                Return Me.sampleDateStartFieldSpecified
            End Get
            Set
                Me.sampleDateStartFieldSpecified = value
                ' The start and end flags are independent, so either bound of the date range can
                ' be sent alone.
                Me.RaisePropertyChanged("sampleDateStartSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property sampledBy() As String
            Get
                Return Me.sampledByField
            End Get
            Set
                Me.sampledByField = value
                ' String criterion at Order 5; a Nothing value drops it from the request.
                Me.RaisePropertyChanged("sampledBy")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property samplingFirm() As Integer
            Get
                Return Me.samplingFirmField
            End Get
            Set
                Me.samplingFirmField = value
                ' samplingFirmSpecified must also be True for this value to reach the XML.
                Me.RaisePropertyChanged("samplingFirm")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property samplingFirmSpecified() As Boolean
            Get
                Return Me.samplingFirmFieldSpecified
            End Get
            Set
                Me.samplingFirmFieldSpecified = value
                ' Raised on every assignment, even when the flag already had the same value.
                Me.RaisePropertyChanged("samplingFirmSpecified")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Takes a local copy of the hidden PropertyChangedEvent field, the same pattern used
            ' by each class in this namespace.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Handlers run synchronously on the thread that called the setter, before the
                ' setter returns.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
End Namespace
