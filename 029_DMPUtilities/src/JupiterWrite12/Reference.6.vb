' Defines XML-serializable data classes that share one XML namespace. Most of them are
' single-purpose wrappers that carry either integer keys or one nested record, and grwChemAnalysis
' is a flat record of twenty-four ordered elements. XmlSerializer reads and writes each element in
' the Order given on its property, and every element is unqualified. Every property setter stores
' its value first and then raises PropertyChanged with the property's name, so listeners see each
' assignment, including one that stores the current value again. In grwChemAnalysis, numeric and
' date elements are written only when their paired Specified flag is True, and nothing here sets
' that flag from the value setter, so callers must set both.
Namespace JupiterWrite12
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class deleteWRRExportPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Sole key of the wrapper. As a plain Integer with no Specified companion it is always
        ''' serialized, so a new instance that nobody filled in writes expid as 0 rather than
        ''' leaving the element out.
        ''' </summary>
        Private expidField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property expid() As Integer
            Get
                Return Me.expidField
            End Get
            Set
                Me.expidField = value
                ' Notifies after the field is stored, so a handler that reads expid sees the new
                ' value. There is no equality check, so assigning the same number twice raises the
                ' event twice.
                Me.RaisePropertyChanged("expid")
            End Set
        End Property
        
        ''' <summary>
        ''' VB keeps the subscribed handlers in the hidden field PropertyChangedEvent, which
        ''' RaisePropertyChanged reads. Implementing INotifyPropertyChanged lets data binding listen
        ''' without knowing this concrete type.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copies the delegate to a local before testing it. If another thread removes the last
            ' handler between the test and the call, the local copy is still a valid delegate to
            ' invoke.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing, so a setter on a freshly built or
            ' deserialized object raises nothing.
            If (Not (propertyChanged) Is Nothing) Then
                ' Runs each subscribed handler synchronously on the setter's thread, with this
                ' instance as sender. An exception from a handler propagates out of the setter
                ' after the field has already changed.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class updateDRWChemSamplePw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Nested record that is serialized as the single sample element. When it is Nothing,
        ''' XmlSerializer leaves the element out instead of writing an empty one.
        ''' </summary>
        Private sampleField As drwChemSample
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property sample() As drwChemSample
            Get
                Return Me.sampleField
            End Get
            Set
                Me.sampleField = value
                ' Fires only when the whole sample is replaced. Edits made to members of the
                ' nested record do not pass through this setter and are not reported by this
                ' wrapper.
                Me.RaisePropertyChanged("sample")
            End Set
        End Property
        
        ''' <summary>
        ''' Each wrapper class declares its own event and raiser, so subscribing to one wrapper
        ''' never delivers notifications from another.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Takes the same local-copy step as the other raisers in this namespace, for the same
            ' reason: the subscriber list may change on another thread during the check.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' The property name travels in PropertyChangedEventArgs, and for this class the
                ' only name ever raised is sample.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class insertGRWChemAnalysisPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Nested analysis record. The property has the same name as its type, which VB allows, and
        ''' XmlSerializer takes the element name grwChemAnalysis from the property.
        ''' </summary>
        Private grwChemAnalysisField As grwChemAnalysis
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property grwChemAnalysis() As grwChemAnalysis
            Get
                Return Me.grwChemAnalysisField
            End Get
            Set
                Me.grwChemAnalysisField = value
                ' Reports only that the whole record was replaced. Changes to individual fields
                ' inside the record are raised by that record itself, not by this wrapper.
                Me.RaisePropertyChanged("grwChemAnalysis")
            End Set
        End Property
        
        ''' <summary>
        ''' Listeners bound to this wrapper hear only about grwChemAnalysis replacements, never
        ''' about the record's inner fields.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Synchronous invocation means the new grwChemAnalysis reference is already stored
                ' when any handler runs.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class grwChemAnalysis
        Inherits pcJupiterTable
        
        ''' <summary>
        ''' Value of the amount element. A Double cannot be Nothing, so whether the element appears
        ''' depends on amountFieldSpecified, not on this value.
        ''' </summary>
        Private amountField As Double
        
        ''' <summary>
        ''' Paired presence flag. XmlSerializer reads amountSpecified to decide whether to write
        ''' amount, and sets it True when it reads an amount element. If the element is absent it
        ''' stays False and amount keeps 0.
        ''' </summary>
        Private amountFieldSpecified As Boolean
        
        ''' <summary>
        ''' Integer elements such as this one follow the same pattern: a value field plus a
        ''' Specified field that together express absent versus present.
        ''' </summary>
        Private analysismethodField As Integer
        
        Private analysismethodFieldSpecified As Boolean
        
        Private analysisnoField As Integer
        
        Private analysisnoFieldSpecified As Boolean
        
        Private analysissiteField As Integer
        
        Private analysissiteFieldSpecified As Boolean
        
        ''' <summary>
        ''' Strings carry no Specified flag. Nothing leaves the attribute element out entirely.
        ''' </summary>
        Private attributeField As String
        
        Private compoundnoField As Integer
        
        Private compoundnoFieldSpecified As Boolean
        
        Private detectionlimitField As Double
        
        Private detectionlimitFieldSpecified As Boolean
        
        Private fieldfiltrationField As Integer
        
        Private fieldfiltrationFieldSpecified As Boolean
        
        ''' <summary>
        ''' A Date has no null, so insertdateFieldSpecified alone decides presence. When written,
        ''' XmlSerializer formats the element as an xs:dateTime.
        ''' </summary>
        Private insertdateField As Date
        
        Private insertdateFieldSpecified As Boolean
        
        ''' <summary>
        ''' Like the other strings here, insertuser is omitted from the XML while it is Nothing.
        ''' </summary>
        Private insertuserField As String
        
        Private laboratoryField As Integer
        
        Private laboratoryFieldSpecified As Boolean
        
        Private laboratoryrefnoField As String
        
        Private packingField As Integer
        
        Private packingFieldSpecified As Boolean
        
        Private preprocessingField As Integer
        
        Private preprocessingFieldSpecified As Boolean
        
        Private preservationField As Integer
        
        Private preservationFieldSpecified As Boolean
        
        Private qualitycontrolField As Integer
        
        Private qualitycontrolFieldSpecified As Boolean
        
        Private remarkField As String
        
        ''' <summary>
        ''' Stored separately from amount. No code in this class derives one from the other or keeps
        ''' them consistent.
        ''' </summary>
        Private reportedamountField As Double
        
        Private reportedamountFieldSpecified As Boolean
        
        Private reportedcompoundnoField As Integer
        
        Private reportedcompoundnoFieldSpecified As Boolean
        
        Private reportedunitField As Integer
        
        Private reportedunitFieldSpecified As Boolean
        
        ''' <summary>
        ''' The only Long in the record; every other numeric identifier here is an Integer.
        ''' </summary>
        Private sampleidField As Long
        
        Private sampleidFieldSpecified As Boolean
        
        Private unitField As Integer
        
        Private unitFieldSpecified As Boolean
        
        Private updatedateField As Date
        
        Private updatedateFieldSpecified As Boolean
        
        ''' <summary>
        ''' Last element in the sequence (Order 23). It has no Specified flag, so it depends on
        ''' Nothing to be omitted.
        ''' </summary>
        Private updateuserField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property amount() As Double
            Get
                ' Returns the stored number even when amountSpecified is False. Check the flag to
                ' tell a real 0 from an absent element.
                Return Me.amountField
            End Get
            Set
                ' Does not touch amountFieldSpecified. Example: setting amount = 2.5 and
                ' serializing writes no amount element, and only after amountSpecified = True does
                ' the output contain amount with 2.5.
                Me.amountField = value
                ' A caller that sets both the value and the flag receives two separate
                ' notifications, amount and then amountSpecified, in the order the setters run.
                Me.RaisePropertyChanged("amount")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property amountSpecified() As Boolean
            Get
                ' XmlIgnore keeps this flag from becoming an element of its own, yet XmlSerializer
                ' still consults it through the name pattern member plus Specified.
                Return Me.amountFieldSpecified
            End Get
            Set
                Me.amountFieldSpecified = value
                ' Raised under its own name, so bindings on the flag update independently of
                ' bindings on amount.
                Me.RaisePropertyChanged("amountSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property analysismethod() As Integer
            Get
                ' On reading, a record with no analysismethod element leaves this at 0 with
                ' analysismethodSpecified False. Zero alone does not mean the element was sent.
                Return Me.analysismethodField
            End Get
            Set
                ' Order 1 places this element right after amount, and XmlSerializer writes the
                ' elements in ascending Order.
                Me.analysismethodField = value
                Me.RaisePropertyChanged("analysismethod")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property analysismethodSpecified() As Boolean
            Get
                Return Me.analysismethodFieldSpecified
            End Get
            Set
                ' Clearing the flag to False drops analysismethod from the next serialization but
                ' keeps its number in the field.
                Me.analysismethodFieldSpecified = value
                Me.RaisePropertyChanged("analysismethodSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property analysisno() As Integer
            Get
                Return Me.analysisnoField
            End Get
            Set
                ' Assigning analysisno does not mark it present; analysisnoSpecified must also be
                ' set to True for it to be written.
                Me.analysisnoField = value
                Me.RaisePropertyChanged("analysisno")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property analysisnoSpecified() As Boolean
            Get
                Return Me.analysisnoFieldSpecified
            End Get
            Set
                Me.analysisnoFieldSpecified = value
                Me.RaisePropertyChanged("analysisnoSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property analysissite() As Integer
            Get
                Return Me.analysissiteField
            End Get
            Set
                ' Order 3 puts analysissite between analysisno (2) and attribute (4). Renumbering
                ' shifts the element sequence the XML carries.
                Me.analysissiteField = value
                Me.RaisePropertyChanged("analysissite")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property analysissiteSpecified() As Boolean
            Get
                Return Me.analysissiteFieldSpecified
            End Get
            Set
                Me.analysissiteFieldSpecified = value
                Me.RaisePropertyChanged("analysissiteSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property attribute() As String
            Get
                Return Me.attributeField
            End Get
            Set
                ' A string element, so setting it to a value is enough to have it written; no flag
                ' is involved.
                Me.attributeField = value
                Me.RaisePropertyChanged("attribute")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property compoundno() As Integer
            Get
                Return Me.compoundnoField
            End Get
            Set
                ' Example: compoundno = 0 with compoundnoSpecified = True writes compoundno as 0,
                ' while the same value with the flag False writes nothing.
                Me.compoundnoField = value
                Me.RaisePropertyChanged("compoundno")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property compoundnoSpecified() As Boolean
            Get
                Return Me.compoundnoFieldSpecified
            End Get
            Set
                Me.compoundnoFieldSpecified = value
                Me.RaisePropertyChanged("compoundnoSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property detectionlimit() As Double
            Get
                ' Stored apart from amount. Nothing in this class compares the two values or
                ' enforces any relation between them.
                Return Me.detectionlimitField
            End Get
            Set
                Me.detectionlimitField = value
                Me.RaisePropertyChanged("detectionlimit")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property detectionlimitSpecified() As Boolean
            Get
                Return Me.detectionlimitFieldSpecified
            End Get
            Set
                Me.detectionlimitFieldSpecified = value
                Me.RaisePropertyChanged("detectionlimitSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property fieldfiltration() As Integer
            Get
                Return Me.fieldfiltrationField
            End Get
            Set
                ' Order 7, directly after detectionlimit (6).
                Me.fieldfiltrationField = value
                Me.RaisePropertyChanged("fieldfiltration")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fieldfiltrationSpecified() As Boolean
            Get
                Return Me.fieldfiltrationFieldSpecified
            End Get
            Set
                Me.fieldfiltrationFieldSpecified = value
                Me.RaisePropertyChanged("fieldfiltrationSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property insertdate() As Date
            Get
                Return Me.insertdateField
            End Get
            Set
                ' Only the value changes here; whether insertdate is written still depends on
                ' insertdateSpecified.
                Me.insertdateField = value
                Me.RaisePropertyChanged("insertdate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property insertdateSpecified() As Boolean
            Get
                Return Me.insertdateFieldSpecified
            End Get
            Set
                ' With the flag True and insertdate never assigned, the default Date value is what
                ' gets serialized.
                Me.insertdateFieldSpecified = value
                Me.RaisePropertyChanged("insertdateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property insertuser() As String
            Get
                Return Me.insertuserField
            End Get
            Set
                ' Order 9 puts insertuser after insertdate, so a reader of the XML meets the date
                ' before the user.
                Me.insertuserField = value
                Me.RaisePropertyChanged("insertuser")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property laboratory() As Integer
            Get
                Return Me.laboratoryField
            End Get
            Set
                ' After deserialization, laboratorySpecified tells whether a laboratory element
                ' was actually present.
                Me.laboratoryField = value
                Me.RaisePropertyChanged("laboratory")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property laboratorySpecified() As Boolean
            Get
                Return Me.laboratoryFieldSpecified
            End Get
            Set
                Me.laboratoryFieldSpecified = value
                Me.RaisePropertyChanged("laboratorySpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>  _
        Public Property laboratoryrefno() As String
            Get
                Return Me.laboratoryrefnoField
            End Get
            Set
                ' Unlike laboratory, this reference is text and has no Specified companion.
                Me.laboratoryrefnoField = value
                Me.RaisePropertyChanged("laboratoryrefno")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>  _
        Public Property packing() As Integer
            Get
                Return Me.packingField
            End Get
            Set
                ' Order 12. Packing, preprocessing and preservation follow one another as elements
                ' 12, 13 and 14.
                Me.packingField = value
                Me.RaisePropertyChanged("packing")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property packingSpecified() As Boolean
            Get
                Return Me.packingFieldSpecified
            End Get
            Set
                Me.packingFieldSpecified = value
                Me.RaisePropertyChanged("packingSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=13)>  _
        Public Property preprocessing() As Integer
            Get
                Return Me.preprocessingField
            End Get
            Set
                ' Needs preprocessingSpecified = True in addition to this assignment before it
                ' appears in the output.
                Me.preprocessingField = value
                Me.RaisePropertyChanged("preprocessing")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=14)>  _
        Public Property preservation() As Integer
            Get
                Return Me.preservationField
            End Get
            Set
                ' Each assignment raises preservation, even when it repeats the current number.
                Me.preservationField = value
                Me.RaisePropertyChanged("preservation")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property preservationSpecified() As Boolean
            Get
                Return Me.preservationFieldSpecified
            End Get
            Set
                Me.preservationFieldSpecified = value
                Me.RaisePropertyChanged("preservationSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=15)>  _
        Public Property qualitycontrol() As Integer
            Get
                Return Me.qualitycontrolField
            End Get
            Set
                ' Order 15 is the last of the Integer run that began at packing; remark follows at
                ' 16.
                Me.qualitycontrolField = value
                Me.RaisePropertyChanged("qualitycontrol")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qualitycontrolSpecified() As Boolean
            Get
                Return Me.qualitycontrolFieldSpecified
            End Get
            Set
                Me.qualitycontrolFieldSpecified = value
                Me.RaisePropertyChanged("qualitycontrolSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=16)>  _
        Public Property remark() As String
            Get
                Return Me.remarkField
            End Get
            Set
                ' Nothing omits remark, and a listener still receives a notification when remark
                ' is set to Nothing.
                Me.remarkField = value
                Me.RaisePropertyChanged("remark")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=17)>  _
        Public Property reportedamount() As Double
            Get
                Return Me.reportedamountField
            End Get
            Set
                ' Paired with reportedamountFieldSpecified, with no link to amount or
                ' amountSpecified; each pair is controlled on its own.
                Me.reportedamountField = value
                Me.RaisePropertyChanged("reportedamount")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property reportedamountSpecified() As Boolean
            Get
                Return Me.reportedamountFieldSpecified
            End Get
            Set
                Me.reportedamountFieldSpecified = value
                Me.RaisePropertyChanged("reportedamountSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=18)>  _
        Public Property reportedcompoundno() As Integer
            Get
                Return Me.reportedcompoundnoField
            End Get
            Set
                ' Independent of compoundno. Setting one leaves the other and its flag untouched.
                Me.reportedcompoundnoField = value
                Me.RaisePropertyChanged("reportedcompoundno")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property reportedcompoundnoSpecified() As Boolean
            Get
                Return Me.reportedcompoundnoFieldSpecified
            End Get
            Set
                Me.reportedcompoundnoFieldSpecified = value
                Me.RaisePropertyChanged("reportedcompoundnoSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=19)>  _
        Public Property reportedunit() As Integer
            Get
                Return Me.reportedunitField
            End Get
            Set
                ' Written only with reportedunitSpecified True, following the reportedcompoundno
                ' element (18) as element 19.
                Me.reportedunitField = value
                Me.RaisePropertyChanged("reportedunit")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property reportedunitSpecified() As Boolean
            Get
                Return Me.reportedunitFieldSpecified
            End Get
            Set
                Me.reportedunitFieldSpecified = value
                Me.RaisePropertyChanged("reportedunitSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=20)>  _
        Public Property sampleid() As Long
            Get
                Return Me.sampleidField
            End Get
            Set
                ' Accepts the full 64-bit range, so a value copied from an Integer identifier
                ' always fits here.
                Me.sampleidField = value
                Me.RaisePropertyChanged("sampleid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sampleidSpecified() As Boolean
            Get
                Return Me.sampleidFieldSpecified
            End Get
            Set
                ' As with the other flags, the serializer sets this to True when it reads a
                ' sampleid element, so loaded records report presence without extra code.
                Me.sampleidFieldSpecified = value
                Me.RaisePropertyChanged("sampleidSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=21)>  _
        Public Property unit() As Integer
            Get
                Return Me.unitField
            End Get
            Set
                ' Order 21 keeps unit after sampleid and before the two update elements at 22 and
                ' 23.
                Me.unitField = value
                Me.RaisePropertyChanged("unit")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property unitSpecified() As Boolean
            Get
                Return Me.unitFieldSpecified
            End Get
            Set
                Me.unitFieldSpecified = value
                Me.RaisePropertyChanged("unitSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=22)>  _
        Public Property updatedate() As Date
            Get
                Return Me.updatedateField
            End Get
            Set
                ' Setting updatedate alone does not write it; updatedateSpecified must also be
                ' True.
                Me.updatedateField = value
                Me.RaisePropertyChanged("updatedate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property updatedateSpecified() As Boolean
            Get
                Return Me.updatedateFieldSpecified
            End Get
            Set
                Me.updatedateFieldSpecified = value
                Me.RaisePropertyChanged("updatedateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=23)>  _
        Public Property updateuser() As String
            Get
                Return Me.updateuserField
            End Get
            Set
                ' Raises updateuser, the last notification name this record uses for its own
                ' elements.
                Me.updateuserField = value
                Me.RaisePropertyChanged("updateuser")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class deleteTreatmentPlantPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Both keys of this wrapper are plain Integers with no Specified flags, so both are always
        ''' written, as 0 when unset.
        ''' </summary>
        Private plantidField As Integer
        
        ''' <summary>
        ''' Order 1 puts treatmentplantno after plantid, so the pair always appears in that
        ''' sequence.
        ''' </summary>
        Private treatmentplantnoField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property plantid() As Integer
            Get
                Return Me.plantidField
            End Get
            Set
                ' Changing plantid does not reset treatmentplantno; a reused instance keeps the
                ' old second key until it is assigned again.
                Me.plantidField = value
                Me.RaisePropertyChanged("plantid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property treatmentplantno() As Integer
            Get
                Return Me.treatmentplantnoField
            End Get
            Set
                Me.treatmentplantnoField = value
                ' Each key raises its own name, so a listener can react to either key separately.
                Me.RaisePropertyChanged("treatmentplantno")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same local-copy step as the other raisers, kept per class because each class owns a
            ' separate event field.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class insertWatLevelPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The type is named watlevel, but the element name follows the property's casing,
        ''' watLevel. XML names are case-sensitive, so renaming the property changes the element
        ''' name.
        ''' </summary>
        Private watLevelField As watlevel
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property watLevel() As watlevel
            Get
                Return Me.watLevelField
            End Get
            Set
                ' Replacing the record with Nothing makes the next serialization omit the watLevel
                ' element.
                Me.watLevelField = value
                ' Raised with the property's casing watLevel, which is the name binding code must
                ' match.
                Me.RaisePropertyChanged("watLevel")
            End Set
        End Property
        
        ''' <summary>
        ''' Listeners attached here learn only when the watlevel record is replaced, not when its
        ''' contents change.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Invoked synchronously with this wrapper as sender, after the new record is
                ' already stored.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class updateGRWSampleRemarkPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Single nested record. Its element name comes from the property grwSampleRemark, and it
        ''' is omitted while the reference is Nothing.
        ''' </summary>
        Private grwSampleRemarkField As grwSampleRemark
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property grwSampleRemark() As grwSampleRemark
            Get
                Return Me.grwSampleRemarkField
            End Get
            Set
                ' Only the reference held by the wrapper changes here; members of the nested
                ' record are not examined.
                Me.grwSampleRemarkField = value
                ' Notifies under grwSampleRemark, matching both the property name and the element
                ' name.
                Me.RaisePropertyChanged("grwSampleRemark")
            End Set
        End Property
        
        ''' <summary>
        ''' Declared per class like the other wrappers, so this event fires only for this class's
        ''' single property.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying to a local first keeps a concurrent unsubscribe from turning the following
            ' check and call into a call on Nothing.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Handlers run in the order they subscribed, and any exception from a handler
                ' surfaces in the grwSampleRemark setter.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
