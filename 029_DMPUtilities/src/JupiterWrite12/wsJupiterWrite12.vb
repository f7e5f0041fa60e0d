' Defines XML-serializable message classes for the urn:oio:dk.geus.jupiter.jupiterWriteV120
' namespace. Each class is either a wrapper carrying the argument of one operation (a single
' record object or one to three integer keys) or, in the case of wrrFeeBill, a record type that
' inherits from pcJupiterTable. A caller creates an instance and sets its properties, and
' XmlSerializer then writes each property as a child element in its Order sequence. Every setter
' stores its value first and then raises PropertyChanged with the property's own name. No state is
' shared between classes or instances, and each wrapper keeps its own PropertyChanged subscribers.
Namespace JupiterWrite12

    ''' <summary>
    ''' Wraps exactly one catchPerm object. The XmlType namespace puts the wrapper type in the
    ''' schema namespace, while the Unqualified form on the child element writes its name without a
    ''' namespace prefix.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1590.0"), _
     DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")> _
    Public Class updateCatchPermPw
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Stays Nothing until it is assigned. For a non-nillable element like this one,
        ''' XmlSerializer omits the element entirely when the reference is Nothing rather than
        ''' writing an empty one.
        ''' </summary>
        Private catchPermField As catchPerm

        ''' <summary>
        ''' Order fixes the element's position in the output. XmlSerializer requires that once any
        ''' member of a type carries an Order, every serialized member of that type carries one too,
        ''' so a new property added here needs an Order as well.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
        Public Property catchPerm() As catchPerm
            Get
                Return Me.catchPermField
            End Get
            Set(ByVal value As catchPerm)
                ' The field is stored before the notification is raised, so a handler that reads
                ' the property back sees the new value. A notification is raised on every
                ' assignment, even when the new value equals the old one.
                Me.catchPermField = value
                Me.RaisePropertyChanged("catchPerm")
            End Set
        End Property

        ''' <summary>
        ''' Declaring the event makes VB generate the hidden PropertyChangedEvent delegate field,
        ''' which RaisePropertyChanged reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Sends the given name to subscribers unchanged. The string must match the property name
        ''' exactly, because listeners identify the changed property only by this text.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Takes a local snapshot of the delegate. If the last handler unsubscribes between the
            ' null test and the call, the invocation still uses the captured delegate instead of a
            ' Nothing reference.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing and the call is skipped, so setting
            ' properties on an unattached or freshly deserialized instance only stores the value.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Wraps one drwPlant. The XML element takes its name from the property, "plant", not from the
    ''' type name, because the attribute gives no ElementName.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1590.0"), _
     DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")> _
    Public Class updateDRWPlantPw
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Defaults to Nothing, in which case serialization writes a wrapper with no child element.
        ''' </summary>
        Private plantField As drwPlant

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
        Public Property plant() As drwPlant
            Get
                Return Me.plantField
            End Get
            Set(ByVal value As drwPlant)
                Me.plantField = value
                ' The notification name is the property name "plant", not the field or type name.
                Me.RaisePropertyChanged("plant")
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
    ''' Same single-object shape as the other update wrappers, carrying one boreCatchCond record as
    ''' its only element.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1590.0"), _
     DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")> _
    Public Class updateBoreCatchCondPw
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Holds the wrapped record by reference, so later changes made through that reference
        ''' appear in the next serialization.
        ''' </summary>
        Private boreCatchCondField As boreCatchCond

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
        Public Property boreCatchCond() As boreCatchCond
            Get
                Return Me.boreCatchCondField
            End Get
            Set(ByVal value As boreCatchCond)
                Me.boreCatchCondField = value
                Me.RaisePropertyChanged("boreCatchCond")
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
    ''' Carries a single integer key instead of a record object.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1590.0"), _
     DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")> _
    Public Class deleteDRWFirmPw
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Integer has no Specified companion and cannot be Nothing, so firmid is always written.
        ''' An instance whose key was never set sends 0.
        ''' </summary>
        Private firmidField As Integer

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
        Public Property firmid() As Integer
            Get
                Return Me.firmidField
            End Get
            Set(ByVal value As Integer)
                Me.firmidField = value
                ' Raised even when the same id is assigned twice in a row.
                Me.RaisePropertyChanged("firmid")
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
    ''' Wraps one drwPlantLandReg record as its only child element, in the same way as the other
    ''' update wrappers.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1590.0"), _
     DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")> _
    Public Class updateDRWPlantLandRegPw
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Nothing here means the wrapper serializes with no drwPlantLandReg element inside.
        ''' </summary>
        Private drwPlantLandRegField As drwPlantLandReg

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
        Public Property drwPlantLandReg() As drwPlantLandReg
            Get
                Return Me.drwPlantLandRegField
            End Get
            Set(ByVal value As drwPlantLandReg)
                Me.drwPlantLandRegField = value
                Me.RaisePropertyChanged("drwPlantLandReg")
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
    ''' Identifies a single reference by three integer keys sent together. Their Order values (0, 1,
    ''' 2) fix the element sequence as plantid, contacttypeid, firmid, and swapping the Order
    ''' numbers swaps their positions in the XML.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1590.0"), _
     DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")> _
    Public Class deleteDRWFirmRefPw
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Like the other two keys, this is always serialized and defaults to 0 when left unset.
        ''' For example, setting only plantid = 7 produces plantid 7, contacttypeid 0 and firmid 0.
        ''' </summary>
        Private plantidField As Integer

        Private contacttypeidField As Integer

        Private firmidField As Integer

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
        Public Property plantid() As Integer
            Get
                Return Me.plantidField
            End Get
            Set(ByVal value As Integer)
                Me.plantidField = value
                Me.RaisePropertyChanged("plantid")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)> _
        Public Property contacttypeid() As Integer
            Get
                Return Me.contacttypeidField
            End Get
            Set(ByVal value As Integer)
                Me.contacttypeidField = value
                Me.RaisePropertyChanged("contacttypeid")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)> _
        Public Property firmid() As Integer
            Get
                Return Me.firmidField
            End Get
            Set(ByVal value As Integer)
                Me.firmidField = value
                Me.RaisePropertyChanged("firmid")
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
    ''' Wraps one wrrFeeBill so it travels as a single child element of the insert message.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1590.0"), _
     DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")> _
    Public Class insertWRRFeeBillPw
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Holds the record by reference. Its Specified flags, not this wrapper, decide which of
        ''' the record's value fields appear in the XML.
        ''' </summary>
        Private wrrFeeBillField As wrrFeeBill

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
        Public Property wrrFeeBill() As wrrFeeBill
            Get
                Return Me.wrrFeeBillField
            End Get
            Set(ByVal value As wrrFeeBill)
                Me.wrrFeeBillField = value
                Me.RaisePropertyChanged("wrrFeeBill")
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
    ''' A record type that inherits from pcJupiterTable. It declares no PropertyChanged event of its
    ''' own, so its setters call the RaisePropertyChanged member it inherits. Each value-type member
    ''' is paired with a Specified flag, while the two String members rely on Nothing to mean
    ''' absent.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1590.0"), _
     DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")> _
    Public Class wrrFeeBill
        Inherits pcJupiterTable

        Private collectedamountField As Double

        ''' <summary>
        ''' Under XmlSerializer's Specified convention, collectedamount is written only when this
        ''' flag is True, and the flag is set to True when the element is read. For example, setting
        ''' collectedamount = 12.5 while leaving this flag False produces no collectedamount
        ''' element.
        ''' </summary>
        Private collectedamountFieldSpecified As Boolean

        ''' <summary>
        ''' Stored as Single, so it keeps less precision than the Double used for collectedamount.
        ''' </summary>
        Private feecollectionField As Single

        Private feecollectionFieldSpecified As Boolean

        Private firmidField As Integer

        Private firmidFieldSpecified As Boolean

        Private insertdateField As Date

        Private insertdateFieldSpecified As Boolean

        ''' <summary>
        ''' Has no Specified flag. Nothing omits the element, while an empty string writes an empty
        ''' element.
        ''' </summary>
        Private insertuserField As String

        Private plantidField As Integer

        Private plantidFieldSpecified As Boolean

        Private rateField As Single

        Private rateFieldSpecified As Boolean

        Private updatedateField As Date

        Private updatedateFieldSpecified As Boolean

        Private updateuserField As String

        ''' <summary>
        ''' Typed as Date, so it holds and serializes a full date-time value rather than a bare year
        ''' number.
        ''' </summary>
        Private yearField As Date

        Private yearFieldSpecified As Boolean

        ''' <summary>
        ''' Orders 0 through 9 follow the alphabetical order of the element names, and the Specified
        ''' flags take no Order because they are never serialized.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)> _
        Public Property collectedamount() As Double
            Get
                Return Me.collectedamountField
            End Get
            Set(ByVal value As Double)
                Me.collectedamountField = value
                Me.RaisePropertyChanged("collectedamount")
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer pairs it with
        ''' collectedamount only because its name is that property's name followed by "Specified",
        ''' so renaming either one breaks the pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property collectedamountSpecified() As Boolean
            Get
                Return Me.collectedamountFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.collectedamountFieldSpecified = value
                ' Flag changes raise their own notification under the flag's name, separate from
                ' the value's notification.
                Me.RaisePropertyChanged("collectedamountSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)> _
        Public Property feecollection() As Single
            Get
                Return Me.feecollectionField
            End Get
            Set(ByVal value As Single)
                Me.feecollectionField = value
                Me.RaisePropertyChanged("feecollection")
            End Set
        End Property

        ''' <summary>
        ''' Must be set to True alongside feecollection, otherwise the value is silently left out of
        ''' the output.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property feecollectionSpecified() As Boolean
            Get
                Return Me.feecollectionFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.feecollectionFieldSpecified = value
                Me.RaisePropertyChanged("feecollectionSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)> _
        Public Property firmid() As Integer
            Get
                Return Me.firmidField
            End Get
            Set(ByVal value As Integer)
                Me.firmidField = value
                Me.RaisePropertyChanged("firmid")
            End Set
        End Property

        ''' <summary>
        ''' Leaving this False omits firmid from the XML, which is different from writing a firmid
        ''' of 0.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property firmidSpecified() As Boolean
            Get
                Return Me.firmidFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.firmidFieldSpecified = value
                Me.RaisePropertyChanged("firmidSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)> _
        Public Property insertdate() As Date
            Get
                Return Me.insertdateField
            End Get
            Set(ByVal value As Date)
                Me.insertdateField = value
                Me.RaisePropertyChanged("insertdate")
            End Set
        End Property

        ''' <summary>
        ''' Without this flag set, insertdate is omitted, even if a date was assigned to it.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property insertdateSpecified() As Boolean
            Get
                Return Me.insertdateFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.insertdateFieldSpecified = value
                Me.RaisePropertyChanged("insertdateSpecified")
            End Set
        End Property

        ''' <summary>
        ''' Sits at Order 4 between insertdate and plantid. Reordering the members in the class does
        ''' not change the output, but changing the Order values does.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)> _
        Public Property insertuser() As String
            Get
                Return Me.insertuserField
            End Get
            Set(ByVal value As String)
                Me.insertuserField = value
                Me.RaisePropertyChanged("insertuser")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)> _
        Public Property plantid() As Integer
            Get
                Return Me.plantidField
            End Get
            Set(ByVal value As Integer)
                Me.plantidField = value
                Me.RaisePropertyChanged("plantid")
            End Set
        End Property

        ''' <summary>
        ''' On deserialization this becomes True only when a plantid element was present, so it
        ''' tells a missing id apart from an id of 0.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property plantidSpecified() As Boolean
            Get
                Return Me.plantidFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.plantidFieldSpecified = value
                Me.RaisePropertyChanged("plantidSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)> _
        Public Property rate() As Single
            Get
                Return Me.rateField
            End Get
            Set(ByVal value As Single)
                Me.rateField = value
                Me.RaisePropertyChanged("rate")
            End Set
        End Property

        ''' <summary>
        ''' Pairs with the Single rate value and controls whether that value is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property rateSpecified() As Boolean
            Get
                Return Me.rateFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.rateFieldSpecified = value
                Me.RaisePropertyChanged("rateSpecified")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)> _
        Public Property updatedate() As Date
            Get
                Return Me.updatedateField
            End Get
            Set(ByVal value As Date)
                Me.updatedateField = value
                Me.RaisePropertyChanged("updatedate")
            End Set
        End Property

        ''' <summary>
        ''' Controls whether updatedate is written, in the same way as insertdateSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property updatedateSpecified() As Boolean
            Get
                Return Me.updatedateFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.updatedateFieldSpecified = value
                Me.RaisePropertyChanged("updatedateSpecified")
            End Set
        End Property

        ''' <summary>
        ''' Has no Specified flag; Nothing omits the element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)> _
        Public Property updateuser() As String
            Get
                Return Me.updateuserField
            End Get
            Set(ByVal value As String)
                Me.updateuserField = value
                Me.RaisePropertyChanged("updateuser")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)> _
        Public Property year() As Date
            Get
                Return Me.yearField
            End Get
            Set(ByVal value As Date)
                Me.yearField = value
                Me.RaisePropertyChanged("year")
            End Set
        End Property

        ''' <summary>
        ''' Controls the final element, year; leaving it False omits the year element entirely.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property yearSpecified() As Boolean
            Get
                Return Me.yearFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.yearFieldSpecified = value
                Me.RaisePropertyChanged("yearSpecified")
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Carries two integer query arguments. The lowercase order:= in its attributes is the same
    ''' named argument as Order, because VB named arguments are case-insensitive.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1590.0"), _
     DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")> _
    Public Class getDRWFirmInMunicipalityByContactTypePw
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Always serialized, and defaults to 0 when never assigned, because it has no Specified
        ''' flag.
        ''' </summary>
        Private municipalityno2007Field As Integer

        ''' <summary>
        ''' Written after municipalityno2007 because of its Order value of 1.
        ''' </summary>
        Private contactTypeIdField As Integer

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, order:=0)> _
        Public Property municipalityno2007() As Integer
            Get
                Return Me.municipalityno2007Field
            End Get
            Set(ByVal value As Integer)
                Me.municipalityno2007Field = value
                Me.RaisePropertyChanged("municipalityno2007")
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, order:=1)> _
        Public Property contactTypeId() As Integer
            Get
                Return Me.contactTypeIdField
            End Get
            Set(ByVal value As Integer)
                Me.contactTypeIdField = value
                Me.RaisePropertyChanged("contactTypeId")
            End Set
        End Property

        ''' <summary>
        ''' Each instance owns its own subscriber list. Subscribers attached to one wrapper are not
        ''' notified of changes made to another instance.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

End Namespace
