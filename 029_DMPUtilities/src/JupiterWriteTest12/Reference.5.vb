' Defines data classes that XmlSerializer writes to and reads from XML. Each class maps to one
' complex type in the urn:oio:dk.geus.jupiter.jupiterWriteV120 namespace. Every class has the same
' shape: private backing fields, public properties whose XmlElement Order fixes the sequence of
' child elements, and setters that store the value and then raise PropertyChanged with the
' property's own name. Several classes only wrap a reference to one other serializable object, and
' selectPwResponse nests a selectResult, so serialization descends through those references. No
' setter validates or compares values, so every assignment notifies listeners, even one that
' repeats the current value.
Option Strict On
Option Explicit On


Namespace JupiterWriteTest12
    
    ''' <summary>
    ''' Serializable allows runtime serialization of instances. DebuggerStepThrough makes the
    ''' debugger step over these accessors. DesignerCategory "code" stops the designer from opening
    ''' the class as a component. XmlType places the type in the service namespace. This class
    ''' writes an integer element followed by a string element, and both are unqualified, so they
    ''' carry no namespace prefix of their own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class deleteDRWPlantCompanyTypePw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' No plantidSpecified companion exists, so the element is always written; an instance
        ''' whose id was never assigned serializes it as 0.
        ''' </summary>
        Private plantidField As Integer
        
        ''' <summary>
        ''' XmlElement sets no IsNullable, so XmlSerializer leaves the companytype element out
        ''' entirely when this is Nothing, rather than writing an empty or nil element.
        ''' </summary>
        Private companytypeField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property plantid() As Integer
            Get
                Return Me.plantidField
            End Get
            Set
                Me.plantidField = value
                ' The event is raised only after the field is assigned, so a handler that reads
                ' plantid back sees the new value. The name passed must match the property
                ' exactly, or bindings keyed on "plantid" will not refresh.
                Me.RaisePropertyChanged("plantid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property companytype() As String
            Get
                Return Me.companytypeField
            End Get
            Set
                Me.companytypeField = value
                Me.RaisePropertyChanged("companytype")
            End Set
        End Property
        
        ''' <summary>
        ''' VB keeps the subscriber delegate for this event in a hidden field named
        ''' PropertyChangedEvent, which RaisePropertyChanged reads directly instead of using
        ''' RaiseEvent.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so that derived classes can notify too; every setter in this class routes its
        ''' notification through here.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The delegate is copied into a local before the test. If another thread removes the
            ' last handler between the check and the call, the local still holds a usable
            ' reference, so the invocation cannot hit Nothing.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the field is Nothing and the call is skipped, so setting
            ' properties on an unbound object, as XmlSerializer does while reading, costs only the
            ' assignment.
            If (Not (propertyChanged) Is Nothing) Then
                ' Handlers run synchronously on the setter's thread. An exception thrown by any
                ' handler propagates out of the property setter after the field has already
                ' changed.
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
    Public Class insertIntakeCatchmentPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' When this reference is Nothing, XmlSerializer omits the intakeCatchment element.
        ''' Otherwise the referenced object's own members decide what appears inside it.
        ''' </summary>
        Private intakeCatchmentField As intakeCatchment
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property intakeCatchment() As intakeCatchment
            Get
                Return Me.intakeCatchmentField
            End Get
            Set
                Me.intakeCatchmentField = value
                ' Replacing the whole wrapped object raises a notification here, but changes made
                ' to properties of the wrapped object itself raise only that object's events, if
                ' it has any.
                Me.RaisePropertyChanged("intakeCatchment")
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class deleteWRRSupplyPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This class writes plantid, startdate and supplytype in Order 0, 1 and 2. Only startdate
        ''' can be left out, and that is governed by its Specified flag.
        ''' </summary>
        Private plantidField As Integer
        
        ''' <summary>
        ''' Date is a value type and can never be Nothing. Its unset default is Date.MinValue, so
        ''' whether the element is written depends only on startdateFieldSpecified.
        ''' </summary>
        Private startdateField As Date
        
        ''' <summary>
        ''' XmlSerializer recognises a Boolean property named startdateSpecified by convention. When
        ''' it is False, startdate is skipped on writing. On reading, it is set to True when the
        ''' element is present and left False when it is absent.
        ''' </summary>
        Private startdateFieldSpecified As Boolean
        
        Private supplytypeField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property plantid() As Integer
            Get
                Return Me.plantidField
            End Get
            Set
                Me.plantidField = value
                Me.RaisePropertyChanged("plantid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property startdate() As Date
            Get
                Return Me.startdateField
            End Get
            Set
                Me.startdateField = value
                ' Assigning startdate does not set startdateSpecified. To emit the date, a caller
                ' must set both properties; otherwise the date stays in the object but never
                ' reaches the XML.
                Me.RaisePropertyChanged("startdate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property startdateSpecified() As Boolean
            Get
                ' XmlIgnore keeps this flag from being written as its own element, while
                ' XmlSerializer still consults it by name when deciding about startdate.
                Return Me.startdateFieldSpecified
            End Get
            Set
                Me.startdateFieldSpecified = value
                ' This notification is separate from the one for startdate, so a listener watching
                ' only the date is not told when the date becomes included or excluded.
                Me.RaisePropertyChanged("startdateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property supplytype() As Integer
            Get
                ' Like plantid, this integer has no Specified companion, so it is always
                ' serialized, and 0 is written when it was never assigned.
                Return Me.supplytypeField
            End Get
            Set
                Me.supplytypeField = value
                Me.RaisePropertyChanged("supplytype")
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class updateGRWChemAnalysisPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The single child element is grwChemAnalysis. A Nothing reference produces an empty
        ''' wrapper with no child element.
        ''' </summary>
        Private grwChemAnalysisField As grwChemAnalysis
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property grwChemAnalysis() As grwChemAnalysis
            Get
                Return Me.grwChemAnalysisField
            End Get
            Set
                ' The object is stored by reference, so later changes made through the caller's
                ' variable show up in this wrapper's serialized output.
                Me.grwChemAnalysisField = value
                Me.RaisePropertyChanged("grwChemAnalysis")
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class updateDRWPlantIntakePw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Like the other wrappers, this class holds one reference whose element name comes from
        ''' the property name, drwPlantIntake, because no ElementName is given.
        ''' </summary>
        Private drwPlantIntakeField As drwPlantIntake
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property drwPlantIntake() As drwPlantIntake
            Get
                Return Me.drwPlantIntakeField
            End Get
            Set
                Me.drwPlantIntakeField = value
                Me.RaisePropertyChanged("drwPlantIntake")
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class updateTreatmentPlantPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds one reference serialized as the treatmentPlant element. When it is Nothing,
        ''' nothing is written inside the wrapper.
        ''' </summary>
        Private treatmentPlantField As treatmentPlant
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property treatmentPlant() As treatmentPlant
            Get
                Return Me.treatmentPlantField
            End Get
            Set
                Me.treatmentPlantField = value
                Me.RaisePropertyChanged("treatmentPlant")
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class deleteMeasuringStationPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This is the only element of the type. An unassigned instance serializes
        ''' measuringstationid as 0, because the integer cannot be omitted.
        ''' </summary>
        Private measuringstationidField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property measuringstationid() As Integer
            Get
                Return Me.measuringstationidField
            End Get
            Set
                Me.measuringstationidField = value
                Me.RaisePropertyChanged("measuringstationid")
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class selectPwResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the deserialized contents of the response's single child element; it stays Nothing
        ''' if the incoming XML lacks that element.
        ''' </summary>
        Private returnField As selectResult
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property [return]() As selectResult
            Get
                ' Square brackets let VB use the reserved word return as a member name. XmlElement
                ' sets no ElementName, so the element name is taken from the member and the XML
                ' element is return, without brackets.
                Return Me.returnField
            End Get
            Set
                Me.returnField = value
                ' The notification uses the bare name "return", which is the name binding code
                ' sees for this property.
                Me.RaisePropertyChanged("return")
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class selectResult
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' error is also a VB keyword, hence the brackets. With Order 0, an error element is
        ''' expected before resultset in the XML sequence, and XmlSerializer writes it first.
        ''' </summary>
        Private errorField As elementError
        
        ''' <summary>
        ''' This is an independent field: the class sets no rule tying it to error, so both, either
        ''' or neither may be present after reading.
        ''' </summary>
        Private resultsetField As selectResultSet
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property [error]() As elementError
            Get
                Return Me.errorField
            End Get
            Set
                Me.errorField = value
                Me.RaisePropertyChanged("error")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property resultset() As selectResultSet
            Get
                Return Me.resultsetField
            End Get
            Set
                Me.resultsetField = value
                ' Setting resultset does not clear error, and setting error does not clear
                ' resultset; each setter touches only its own field and notification.
                Me.RaisePropertyChanged("resultset")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Listeners receive this object as the sender, so one handler attached to several
                ' instances can tell which result changed.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
