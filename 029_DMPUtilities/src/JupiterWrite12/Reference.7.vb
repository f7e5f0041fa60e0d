' Defines XML message types whose public properties XmlSerializer writes as unqualified child
' elements in the order given by each Order value, all within one shared XML namespace. Each class
' holds either key values (integers, a string, a date) or a single nested object. Every setter
' stores the new value and then raises PropertyChanged through the class's own
' RaisePropertyChanged helper, so bound views see each assignment. selectPwResponse wraps a
' selectResult, which in turn holds an elementError and a selectResultSet; that is the one chain
' where types here refer to each other. Instances share no state.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace JupiterWrite12
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class deleteDRWPlantIntakePw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' As a value type this starts at 0, and with no Specified companion XmlSerializer always
        ''' writes the element, so an instance that is never assigned still sends intakeplantid 0.
        ''' </summary>
        Private intakeplantidField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property intakeplantid() As Integer
            Get
                ' A plain read with no side effect; only the setter notifies.
                Return Me.intakeplantidField
            End Get
            Set
                ' The field is written before the event is raised, so a handler that reads
                ' intakeplantid back sees the new number.
                Me.intakeplantidField = value
                ' The event fires on every assignment, including one that stores the same value
                ' again, since nothing compares old and new.
                Me.RaisePropertyChanged("intakeplantid")
            End Set
        End Property
        
        '''<remarks/>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<remarks/>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copies the event's hidden backing delegate into a local, so a subscriber removed on
            ' another thread between the test and the call cannot leave a null delegate being
            ' invoked.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing and the call is skipped, so assigning
            ' properties costs only the field write when nothing is bound.
            If (Not (propertyChanged) Is Nothing) Then
                ' The sender is this instance and the name is a string literal passed by the
                ' setter, so renaming a property without changing its literal leaves listeners
                ' hearing the old name.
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
    Partial Public Class deleteDRWPlantCompanyTypePw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Element Order 0, so plantid always precedes companytype in the XML; its default of 0 is
        ''' written like any other number.
        ''' </summary>
        Private plantidField As Integer
        
        ''' <summary>
        ''' A reference value: when Nothing, XmlSerializer leaves the companytype element out
        ''' entirely, while an empty string produces an empty element.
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
                ' Notifies under "plantid", matching the property name so binding by name finds
                ' it.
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
                ' Stores the reference as given; no trimming or validation happens here.
                Me.companytypeField = value
                Me.RaisePropertyChanged("companytype")
            End Set
        End Property
        
        '''<remarks/>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<remarks/>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same copy-then-test sequence as in every class here; each class declares its own
            ' event, so subscribers attach per instance.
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
    Partial Public Class insertIntakeCatchmentPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds a whole intakeCatchment object, which XmlSerializer writes as one nested element;
        ''' Nothing omits that element.
        ''' </summary>
        Private intakeCatchmentField As intakeCatchment
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property intakeCatchment() As intakeCatchment
            Get
                Return Me.intakeCatchmentField
            End Get
            Set
                ' Replaces the reference only; later changes made inside the referenced object do
                ' not raise this class's event, only a new assignment does.
                Me.intakeCatchmentField = value
                Me.RaisePropertyChanged("intakeCatchment")
            End Set
        End Property
        
        '''<remarks/>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<remarks/>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Taken once per raise, so all handlers attached at that moment receive the same call.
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
    Partial Public Class deleteWRRSupplyPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Order 0 in this type; plantid, startdate and supplytype are written in that sequence
        ''' when all are present.
        ''' </summary>
        Private plantidField As Integer
        
        ''' <summary>
        ''' Date defaults to Date.MinValue, midnight of 1 January year 1, and is written only while
        ''' startdateSpecified is True.
        ''' </summary>
        Private startdateField As Date
        
        ''' <summary>
        ''' Paired with startdate through the XmlSerializer naming convention, member name plus
        ''' Specified, which decides whether the date is written at all.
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
                ' Setting startdate does not touch startdateSpecified; callers must set both, for
                ' example assigning a date while the flag stays False sends only plantid and
                ' supplytype.
                Me.startdateField = value
                Me.RaisePropertyChanged("startdate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property startdateSpecified() As Boolean
            Get
                ' XmlIgnore keeps the flag itself out of the XML; when reading, XmlSerializer sets
                ' it True if a startdate element was present.
                Return Me.startdateFieldSpecified
            End Get
            Set
                Me.startdateFieldSpecified = value
                ' Raises its own notification under "startdateSpecified", separate from the
                ' startdate one, so listeners may get two events when a caller sets date and flag.
                Me.RaisePropertyChanged("startdateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property supplytype() As Integer
            Get
                ' Unlike startdate this integer has no Specified flag, so 0 is sent when it was
                ' never set.
                Return Me.supplytypeField
            End Get
            Set
                Me.supplytypeField = value
                ' Notifies under "supplytype" after the store, as in the other setters.
                Me.RaisePropertyChanged("supplytype")
            End Set
        End Property
        
        '''<remarks/>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<remarks/>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same local copy guards against the delegate turning Nothing between the test and the
            ' invoke.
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
    Partial Public Class updateDRWPlantIntakePw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the complete drwPlantIntake object as the single Order 0 child; Nothing omits it.
        ''' </summary>
        Private drwPlantIntakeField As drwPlantIntake
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property drwPlantIntake() As drwPlantIntake
            Get
                ' Returns the stored reference itself, so callers editing the returned object
                ' change what this wrapper will serialize.
                Return Me.drwPlantIntakeField
            End Get
            Set
                Me.drwPlantIntakeField = value
                ' Fires only when a different or same reference is assigned, not for edits inside
                ' the object.
                Me.RaisePropertyChanged("drwPlantIntake")
            End Set
        End Property
        
        '''<remarks/>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<remarks/>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same copy-then-test sequence; each instance has its own subscriber list.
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
    Partial Public Class updateGRWChemAnalysisPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds a complete grwChemAnalysis object written as one nested element; Nothing omits it.
        ''' </summary>
        Private grwChemAnalysisField As grwChemAnalysis
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property grwChemAnalysis() As grwChemAnalysis
            Get
                Return Me.grwChemAnalysisField
            End Get
            Set
                ' Stores the reference without copying, so the caller and this wrapper share one
                ' object.
                Me.grwChemAnalysisField = value
                Me.RaisePropertyChanged("grwChemAnalysis")
            End Set
        End Property
        
        '''<remarks/>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<remarks/>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same guarded raise as in the other classes.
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
    Partial Public Class updateTreatmentPlantPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds a complete treatmentPlant object as the single Order 0 child; Nothing omits it.
        ''' </summary>
        Private treatmentPlantField As treatmentPlant
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property treatmentPlant() As treatmentPlant
            Get
                Return Me.treatmentPlantField
            End Get
            Set
                ' Reference assignment; the object is not cloned, so later edits through the
                ' caller's variable still reach the serialized output.
                Me.treatmentPlantField = value
                Me.RaisePropertyChanged("treatmentPlant")
            End Set
        End Property
        
        '''<remarks/>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<remarks/>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same copy-then-test sequence, raised after the field store.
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
    Partial Public Class deleteMeasuringStationPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Order 0 and a value type, so measuringstationid is always written, as 0 when never
        ''' assigned.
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
                ' Notifies under "measuringstationid" once the new number is stored.
                Me.RaisePropertyChanged("measuringstationid")
            End Set
        End Property
        
        '''<remarks/>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<remarks/>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same guarded raise; no handlers means no call.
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
    Partial Public Class selectPwResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backs the property declared as [return]; the brackets are needed because return is a VB
        ''' keyword, and XmlSerializer uses the name without them as the element name.
        ''' </summary>
        Private returnField As selectResult
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property [return]() As selectResult
            Get
                ' Nothing here when the reply held no return element.
                Return Me.returnField
            End Get
            Set
                Me.returnField = value
                ' The notification name "return" is written without brackets, matching the
                ' property name as data binding sees it.
                Me.RaisePropertyChanged("return")
            End Set
        End Property
        
        '''<remarks/>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<remarks/>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same local copy guards the invoke against a concurrent unsubscribe.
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
    Partial Public Class selectResult
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backs the [error] property, bracketed because Error is a VB keyword; XmlSerializer
        ''' writes and reads it as the element error at Order 0.
        ''' </summary>
        Private errorField As elementError
        
        ''' <summary>
        ''' Order 1, so resultset follows error when both are present.
        ''' </summary>
        Private resultsetField As selectResultSet
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property [error]() As elementError
            Get
                ' Nothing when the reply carried no error element.
                Return Me.errorField
            End Get
            Set
                ' Nothing here ties error to resultset; both may be set at once, so readers of a
                ' response check each for Nothing.
                Me.errorField = value
                Me.RaisePropertyChanged("error")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property resultset() As selectResultSet
            Get
                ' Nothing when the reply carried no resultset element.
                Return Me.resultsetField
            End Get
            Set
                Me.resultsetField = value
                ' Notifies under "resultset" after the reference is stored.
                Me.RaisePropertyChanged("resultset")
            End Set
        End Property
        
        '''<remarks/>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<remarks/>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same copy-then-test sequence as in the rest of the classes here.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
