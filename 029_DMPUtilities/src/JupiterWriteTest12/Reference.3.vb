' Defines XML-serializable message classes for one web-service namespace: classes holding a single
' record to send, classes whose only element is a return object, return objects carrying an error
' list plus an integer identifier, a message of three integer keys, and a record class built on
' pcJupiterTable. XmlSerializer reads the XmlType and XmlElement attributes to map each public
' property to an unqualified child element, in the sequence fixed by Order. Value-type properties
' that may be absent are paired with an XmlIgnore'd Specified flag. The serializer reads that flag
' when writing and sets it when reading. Every setter stores the value and then raises
' PropertyChanged with the property's name, so listeners observe each assignment.
Option Strict On
Option Explicit On


Namespace JupiterWriteTest12
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class wrrWatCourDrain
        Inherits pcJupiterTable
        
        ''' <summary>
        ''' Stores area. Whenever areaFieldSpecified is False, the serializer writes no area
        ''' element, so this value does not reach the XML. After reading a message without area, it
        ''' stays at 0.
        ''' </summary>
        Private areaField As Single
        
        ''' <summary>
        ''' Distinguishes "area absent" from "area is 0". A Single cannot be Nothing, so this flag
        ''' is the only way the serializer can tell the two apart.
        ''' </summary>
        Private areaFieldSpecified As Boolean
        
        ''' <summary>
        ''' drainageareaid follows the same value-plus-flag pattern as area. An unflagged 0 is
        ''' omitted rather than sent.
        ''' </summary>
        Private drainageareaidField As Integer
        
        Private drainageareaidFieldSpecified As Boolean
        
        ''' <summary>
        ''' Stored as Single, so whole and fractional numbers both fit. It is emitted only when
        ''' groundwaterformationFieldSpecified is True.
        ''' </summary>
        Private groundwaterformationField As Single
        
        Private groundwaterformationFieldSpecified As Boolean
        
        ''' <summary>
        ''' Holds Date's default value until assigned. The serializer writes it as an xs:dateTime
        ''' only when insertdateFieldSpecified is True.
        ''' </summary>
        Private insertdateField As Date
        
        Private insertdateFieldSpecified As Boolean
        
        ''' <summary>
        ''' A reference type needs no Specified flag. A Nothing value makes the serializer leave out
        ''' the insertuser element entirely.
        ''' </summary>
        Private insertuserField As String
        
        Private medianminField As Single
        
        Private medianminFieldSpecified As Boolean
        
        Private nameField As String
        
        ''' <summary>
        ''' Backs the element named object. It uses the same flag rule as the other integers.
        ''' </summary>
        Private objectField As Integer
        
        Private objectFieldSpecified As Boolean
        
        Private precipitationareaField As String
        
        ''' <summary>
        ''' Has its own flag, independent of drainageareaidFieldSpecified. Either id can be sent
        ''' without the other.
        ''' </summary>
        Private supdrainageareaidField As Integer
        
        Private supdrainageareaidFieldSpecified As Boolean
        
        Private updatedateField As Date
        
        Private updatedateFieldSpecified As Boolean
        
        Private updateuserField As String
        
        ''' <summary>
        ''' Order values 0 through 11 fix the element sequence from area through updateuser. Once
        ''' any member carries an explicit Order, XmlSerializer rejects the type unless every
        ''' serialized member in it does. A new property therefore needs an Order value too, for
        ''' example 12 to place it last.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property area() As Single
            Get
                Return Me.areaField
            End Get
            Set
                ' Assigning area does not set areaSpecified. For example, area = 12.5 with
                ' areaSpecified left False still produces output with no area element. Callers
                ' must set both.
                Me.areaField = value
                ' RaisePropertyChanged is not declared in this class, so this call goes to the
                ' member inherited from pcJupiterTable.
                Me.RaisePropertyChanged("area")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer finds it by the
        ''' "&lt;member&gt;Specified" naming pattern and uses it only to decide whether area is
        ''' written. It sets the flag to True when area appears in incoming XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property areaSpecified() As Boolean
            Get
                Return Me.areaFieldSpecified
            End Get
            Set
                Me.areaFieldSpecified = value
                ' Changing the flag raises its own notification, separate from the one raised for
                ' area. Listeners that care about presence must watch this name.
                Me.RaisePropertyChanged("areaSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Element position 1, after area. The serializer writes and expects drainageareaid there.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property drainageareaid() As Integer
            Get
                Return Me.drainageareaidField
            End Get
            Set
                Me.drainageareaidField = value
                Me.RaisePropertyChanged("drainageareaid")
            End Set
        End Property
        
        ''' <summary>
        ''' The drainageareaid value is written only when this is True. For example, drainageareaid
        ''' = 0 with this flag True sends an explicit 0, while the same value with the flag False
        ''' sends nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property drainageareaidSpecified() As Boolean
            Get
                Return Me.drainageareaidFieldSpecified
            End Get
            Set
                Me.drainageareaidFieldSpecified = value
                Me.RaisePropertyChanged("drainageareaidSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' A Single, so precision is limited to roughly seven significant digits when the value is
        ''' written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property groundwaterformation() As Single
            Get
                Return Me.groundwaterformationField
            End Get
            Set
                Me.groundwaterformationField = value
                Me.RaisePropertyChanged("groundwaterformation")
            End Set
        End Property
        
        ''' <summary>
        ''' Gates groundwaterformation the same way areaSpecified gates area.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property groundwaterformationSpecified() As Boolean
            Get
                Return Me.groundwaterformationFieldSpecified
            End Get
            Set
                Me.groundwaterformationFieldSpecified = value
                Me.RaisePropertyChanged("groundwaterformationSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized as xs:dateTime at position 3. Whether a time-zone offset is written depends
        ''' on the Date value's Kind.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property insertdate() As Date
            Get
                Return Me.insertdateField
            End Get
            Set
                Me.insertdateField = value
                Me.RaisePropertyChanged("insertdate")
            End Set
        End Property
        
        ''' <summary>
        ''' If left False, the insertdate value is ignored on output even after it has been
        ''' assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property insertdateSpecified() As Boolean
            Get
                Return Me.insertdateFieldSpecified
            End Get
            Set
                Me.insertdateFieldSpecified = value
                Me.RaisePropertyChanged("insertdateSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Position 4. It has no Specified companion, so presence is decided solely by whether the
        ''' string is Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property insertuser() As String
            Get
                Return Me.insertuserField
            End Get
            Set
                Me.insertuserField = value
                Me.RaisePropertyChanged("insertuser")
            End Set
        End Property
        
        ''' <summary>
        ''' Position 5. It follows the Single-plus-flag pattern of area.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property medianmin() As Single
            Get
                Return Me.medianminField
            End Get
            Set
                Me.medianminField = value
                Me.RaisePropertyChanged("medianmin")
            End Set
        End Property
        
        ''' <summary>
        ''' Set to True by the serializer when a medianmin element is read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property medianminSpecified() As Boolean
            Get
                Return Me.medianminFieldSpecified
            End Get
            Set
                Me.medianminFieldSpecified = value
                Me.RaisePropertyChanged("medianminSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' The lowercase name is the XML element name. It is also the string passed to
        ''' RaisePropertyChanged.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
                Me.RaisePropertyChanged("name")
            End Set
        End Property
        
        ''' <summary>
        ''' The brackets escape the Visual Basic keyword, and the element is still named object. The
        ''' change notification below uses "object" without brackets, which matches the name
        ''' reflection reports for this property.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property [object]() As Integer
            Get
                Return Me.objectField
            End Get
            Set
                Me.objectField = value
                Me.RaisePropertyChanged("object")
            End Set
        End Property
        
        ''' <summary>
        ''' Gates the object element. It is named after the property, not the bracketed form.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property objectSpecified() As Boolean
            Get
                Return Me.objectFieldSpecified
            End Get
            Set
                Me.objectFieldSpecified = value
                Me.RaisePropertyChanged("objectSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Position 8. A string with no flag, so it is omitted only when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property precipitationarea() As String
            Get
                Return Me.precipitationareaField
            End Get
            Set
                Me.precipitationareaField = value
                Me.RaisePropertyChanged("precipitationarea")
            End Set
        End Property
        
        ''' <summary>
        ''' Position 9. It is emitted only together with supdrainageareaidSpecified = True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property supdrainageareaid() As Integer
            Get
                Return Me.supdrainageareaidField
            End Get
            Set
                Me.supdrainageareaidField = value
                Me.RaisePropertyChanged("supdrainageareaid")
            End Set
        End Property
        
        ''' <summary>
        ''' Set by the serializer on read when supdrainageareaid is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property supdrainageareaidSpecified() As Boolean
            Get
                Return Me.supdrainageareaidFieldSpecified
            End Get
            Set
                Me.supdrainageareaidFieldSpecified = value
                Me.RaisePropertyChanged("supdrainageareaidSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Position 10. It has the same xs:dateTime handling and flag rule as insertdate.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property updatedate() As Date
            Get
                Return Me.updatedateField
            End Get
            Set
                Me.updatedateField = value
                Me.RaisePropertyChanged("updatedate")
            End Set
        End Property
        
        ''' <summary>
        ''' Controls whether updatedate reaches the output.
        ''' </summary>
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
        
        ''' <summary>
        ''' Last element, Order 11. A string with no flag.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>  _
        Public Property updateuser() As String
            Get
                Return Me.updateuserField
            End Get
            Set
                Me.updateuserField = value
                Me.RaisePropertyChanged("updateuser")
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class insertWRRCatchmentPwResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The single payload of this message. When it is Nothing, the return element is left out.
        ''' </summary>
        Private returnField As newWrrCatchmentRet
        
        ''' <summary>
        ''' Brackets escape the keyword, and the element is named return.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property [return]() As newWrrCatchmentRet
            Get
                Return Me.returnField
            End Get
            Set
                Me.returnField = value
                Me.RaisePropertyChanged("return")
            End Set
        End Property
        
        ''' <summary>
        ''' Visual Basic keeps the subscribers of this event in a hidden field named
        ''' PropertyChangedEvent, which RaisePropertyChanged reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copies the delegate to a local before testing it. A handler removed on another
            ' thread between the test and the call therefore cannot cause a
            ' NullReferenceException.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers, the notification is simply skipped.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class newWrrCatchmentRet
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the error entries carried by this return object. Nothing means no elmErr elements
        ''' were read or will be written.
        ''' </summary>
        Private elmErrField() As elementError
        
        Private plantcatchmentidField As Integer
        
        Private plantcatchmentidFieldSpecified As Boolean
        
        ''' <summary>
        ''' Each array item becomes a repeated elmErr element directly under the parent, with no
        ''' wrapper. IsNullable makes a Nothing item appear as elmErr with xsi:nil="true" instead of
        ''' being dropped. When reading, the serializer builds the array from all elmErr elements
        ''' found.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("elmErr", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property elmErr() As elementError()
            Get
                Return Me.elmErrField
            End Get
            Set
                ' Stores the array reference only. Replacing items inside the array afterwards
                ' raises no notification.
                Me.elmErrField = value
                Me.RaisePropertyChanged("elmErr")
            End Set
        End Property
        
        ''' <summary>
        ''' Position 1, after all elmErr elements. It is written only when plantcatchmentidSpecified
        ''' is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property plantcatchmentid() As Integer
            Get
                Return Me.plantcatchmentidField
            End Get
            Set
                Me.plantcatchmentidField = value
                Me.RaisePropertyChanged("plantcatchmentid")
            End Set
        End Property
        
        ''' <summary>
        ''' On read, this tells a returned 0 apart from an absent identifier. Check it before
        ''' trusting plantcatchmentid.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property plantcatchmentidSpecified() As Boolean
            Get
                Return Me.plantcatchmentidFieldSpecified
            End Get
            Set
                Me.plantcatchmentidFieldSpecified = value
                Me.RaisePropertyChanged("plantcatchmentidSpecified")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same null-safe notification pattern as the other message classes.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class insertWRRCatchmentPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The whole record is nested as one wrrCatchment element. A Nothing value omits it.
        ''' </summary>
        Private wrrCatchmentField As wrrCatchment
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property wrrCatchment() As wrrCatchment
            Get
                Return Me.wrrCatchmentField
            End Get
            Set
                Me.wrrCatchmentField = value
                ' Fires only when the reference is replaced, not when members of the nested object
                ' change.
                Me.RaisePropertyChanged("wrrCatchment")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class deleteGRWChemAnalysisPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Unlike the flagged integers, this has no Specified companion, so 0 is written as an
        ''' explicit 0 rather than omitted.
        ''' </summary>
        Private sampleidField As Integer
        
        Private compoundnoField As Integer
        
        Private analysisnoField As Integer
        
        ''' <summary>
        ''' The three keys are written in the order sampleid, compoundno, analysisno. Incoming XML
        ''' is expected in the same sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property sampleid() As Integer
            Get
                Return Me.sampleidField
            End Get
            Set
                Me.sampleidField = value
                Me.RaisePropertyChanged("sampleid")
            End Set
        End Property
        
        ''' <summary>
        ''' Position 1. Like sampleid, it is written whatever its value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property compoundno() As Integer
            Get
                Return Me.compoundnoField
            End Get
            Set
                Me.compoundnoField = value
                Me.RaisePropertyChanged("compoundno")
            End Set
        End Property
        
        ''' <summary>
        ''' Position 2. With no flag, an unassigned analysisno goes out as 0.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property analysisno() As Integer
            Get
                Return Me.analysisnoField
            End Get
            Set
                Me.analysisnoField = value
                Me.RaisePropertyChanged("analysisno")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Raises PropertyChanged for each of the three key setters.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class insertDRWPlantIntakePwResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Payload of this message. It is omitted from the XML when Nothing.
        ''' </summary>
        Private returnField As newDrwPlantIntakeRet
        
        ''' <summary>
        ''' Element named return, typed as newDrwPlantIntakeRet.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property [return]() As newDrwPlantIntakeRet
            Get
                Return Me.returnField
            End Get
            Set
                Me.returnField = value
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class newDrwPlantIntakeRet
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Error entries in the same shape as in newWrrCatchmentRet.
        ''' </summary>
        Private elmErrField() As elementError
        
        Private intakeplantidField As Integer
        
        Private intakeplantidFieldSpecified As Boolean
        
        ''' <summary>
        ''' Repeated, unwrapped elmErr elements. Nothing entries are written as nil elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("elmErr", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property elmErr() As elementError()
            Get
                Return Me.elmErrField
            End Get
            Set
                Me.elmErrField = value
                Me.RaisePropertyChanged("elmErr")
            End Set
        End Property
        
        ''' <summary>
        ''' Position 1, following every elmErr element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property intakeplantid() As Integer
            Get
                Return Me.intakeplantidField
            End Get
            Set
                ' Assigning the value leaves intakeplantidSpecified unchanged. Callers building
                ' this object must also set that flag for the id to be serialized.
                Me.intakeplantidField = value
                Me.RaisePropertyChanged("intakeplantid")
            End Set
        End Property
        
        ''' <summary>
        ''' Set to True on read when intakeplantid is present. It stays False when the element is
        ''' missing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property intakeplantidSpecified() As Boolean
            Get
                Return Me.intakeplantidFieldSpecified
            End Get
            Set
                Me.intakeplantidFieldSpecified = value
                Me.RaisePropertyChanged("intakeplantidSpecified")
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class insertDRWPlantIntakePw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the nested drwPlantIntake record sent as this message's only element.
        ''' </summary>
        Private drwPlantIntakeField As drwPlantIntake
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property drwPlantIntake() As drwPlantIntake
            Get
                Return Me.drwPlantIntakeField
            End Get
            Set
                ' Stores the reference. The nested object is serialized when the message is
                ' written, not at assignment.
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
    
End Namespace
