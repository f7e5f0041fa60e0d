' Defines the XML shapes for a write service's messages. Each wrapper class (a single firm id, a
' plant land-registration record to insert, the insert's result, a catchment update) holds one
' child that XmlSerializer writes as its only element. To build a message, fill the inner object,
' assign it to its wrapper and hand the wrapper to the serializer; reading a response walks the
' same path in reverse. Every setter stores its value before raising PropertyChanged with the
' property's name. Integer and Date members that may be absent are paired with a Specified flag
' that decides whether their element is written.
Namespace JupiterWriteTest12
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class getSingleDRWFirmPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' firmId has no Specified companion, so its element is always written; an instance whose
        ''' id was never set sends 0.
        ''' </summary>
        Private firmIdField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property firmId() As Integer
            Get
                Return Me.firmIdField
            End Get
            Set
                Me.firmIdField = value
                ' The field is assigned before the event fires, so a handler reading firmId sees
                ' the new value. The event fires even when the value did not change.
                Me.RaisePropertyChanged("firmId")
            End Set
        End Property
        
        ''' <summary>
        ''' Each class in this namespace that declares this event keeps its own copy; its setters
        ''' reach it only through RaisePropertyChanged below.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent in Visual Basic does nothing when no handler is attached, so no null
            ' check is needed before raising.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class insertDRWPlantLandRegPwResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' With Form Unqualified, the return child is written without a namespace, while the
        ''' wrapper type itself sits in the urn namespace given on the class. Nothing here means the
        ''' serializer writes no return element.
        ''' </summary>
        Private returnField As newDrwPlantLandRegRet
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property [return]() As newDrwPlantLandRegRet
            Get
                Return Me.returnField
            End Get
            Set
                ' The property is bracketed because Return is a Visual Basic keyword, but both the
                ' XML element and the change notification use the bare name "return".
                Me.returnField = value
                Me.RaisePropertyChanged("return")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class newDrwPlantLandRegRet
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Each array item becomes its own elmErr element directly under this object, with no
        ''' container element, and all of them come before landregid (Order 0 then 1).
        ''' </summary>
        Private elmErrField() As elementError
        
        Private landregidField As Integer
        
        ''' <summary>
        ''' An Integer can never be Nothing, so this flag alone records whether landregid was
        ''' present when read, or should be emitted when written.
        ''' </summary>
        Private landregidFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("elmErr", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=0)>  _
        Public Property elmErr() As elementError()
            Get
                Return Me.elmErrField
            End Get
            Set
                ' Because IsNullable is set, a Nothing entry inside the array is written as an
                ' elmErr element marked nil rather than skipped. A Nothing array produces no
                ' elmErr elements at all.
                Me.elmErrField = value
                Me.RaisePropertyChanged("elmErr")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property landregid() As Integer
            Get
                ' If a response carries no landregid, this stays 0 and landregidSpecified stays
                ' False, so check the flag before treating 0 as a real id.
                Return Me.landregidField
            End Get
            Set
                Me.landregidField = value
                Me.RaisePropertyChanged("landregid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property landregidSpecified() As Boolean
            Get
                Return Me.landregidFieldSpecified
            End Get
            Set
                ' XmlIgnore keeps the flag itself out of the XML. XmlSerializer sets it True when
                ' it reads a landregid element and checks it before writing one.
                Me.landregidFieldSpecified = value
                Me.RaisePropertyChanged("landregidSpecified")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class elementError
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' With IsNullable not set on either string, a Nothing elementName or errorMesage is
        ''' omitted from the XML rather than written as an empty element.
        ''' </summary>
        Private elementNameField As String
        
        Private errorMesageField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property elementName() As String
            Get
                Return Me.elementNameField
            End Get
            Set
                Me.elementNameField = value
                Me.RaisePropertyChanged("elementName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property errorMesage() As String
            Get
                ' errorMesage is written second (Order 1), after elementName; the property name
                ' and the element name are spelled identically, so renaming one changes the XML.
                Return Me.errorMesageField
            End Get
            Set
                Me.errorMesageField = value
                Me.RaisePropertyChanged("errorMesage")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class insertDRWPlantLandRegPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The record is serialized as the single drwPlantLandReg child of this wrapper. Leaving it
        ''' Nothing sends a wrapper with no record.
        ''' </summary>
        Private drwPlantLandRegField As drwPlantLandReg
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property drwPlantLandReg() As drwPlantLandReg
            Get
                Return Me.drwPlantLandRegField
            End Get
            Set
                Me.drwPlantLandRegField = value
                Me.RaisePropertyChanged("drwPlantLandReg")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class drwPlantLandReg
        Inherits pcJupiterTable
        
        ''' <summary>
        ''' The class has nine serialized members in Order 0 to 8. The four strings are omitted when
        ''' Nothing. The five value-typed members (two Date, three Integer) each pair with a
        ''' Specified flag, because they always hold some value.
        ''' </summary>
        Private houseownasField As String
        
        Private insertdateField As Date
        
        ''' <summary>
        ''' Assigning insertdate alone does not send it: while this flag is False, no insertdate
        ''' element is written, whatever date the field holds.
        ''' </summary>
        Private insertdateFieldSpecified As Boolean
        
        Private insertuserField As String
        
        Private landregidField As Integer
        
        Private landregidFieldSpecified As Boolean
        
        Private landregnoField As String
        
        Private plantidField As Integer
        
        Private plantidFieldSpecified As Boolean
        
        Private sortnoField As Integer
        
        Private sortnoFieldSpecified As Boolean
        
        Private updatedateField As Date
        
        Private updatedateFieldSpecified As Boolean
        
        Private updateuserField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property houseownas() As String
            Get
                Return Me.houseownasField
            End Get
            Set
                Me.houseownasField = value
                ' Neither the event nor this method is declared in this class, so the call
                ' resolves to the RaisePropertyChanged that drwPlantLandReg inherits from
                ' pcJupiterTable.
                Me.RaisePropertyChanged("houseownas")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property insertdate() As Date
            Get
                Return Me.insertdateField
            End Get
            Set
                ' The setter leaves insertdateSpecified untouched, so the value and its flag are
                ' independent and both must be set for the date to appear.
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
                Me.insertdateFieldSpecified = value
                Me.RaisePropertyChanged("insertdateSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property insertuser() As String
            Get
                Return Me.insertuserField
            End Get
            Set
                Me.insertuserField = value
                Me.RaisePropertyChanged("insertuser")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property landregid() As Integer
            Get
                ' Assigning 42 writes a landregid element containing 42 only when
                ' landregidSpecified is True; with the flag False, the element is dropped even
                ' though the field holds 42.
                Return Me.landregidField
            End Get
            Set
                Me.landregidField = value
                Me.RaisePropertyChanged("landregid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property landregidSpecified() As Boolean
            Get
                Return Me.landregidFieldSpecified
            End Get
            Set
                ' Turning this flag on while landregid is still at its default sends an explicit 0
                ' rather than leaving the element out.
                Me.landregidFieldSpecified = value
                Me.RaisePropertyChanged("landregidSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property landregno() As String
            Get
                Return Me.landregnoField
            End Get
            Set
                Me.landregnoField = value
                Me.RaisePropertyChanged("landregno")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property plantid() As Integer
            Get
                Return Me.plantidField
            End Get
            Set
                ' plantid behaves like landregid. Its place after landregno (Order 4) and before
                ' sortno (Order 6) comes from the Order values, so renumbering them changes the
                ' element sequence in the XML.
                Me.plantidField = value
                Me.RaisePropertyChanged("plantid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property plantidSpecified() As Boolean
            Get
                Return Me.plantidFieldSpecified
            End Get
            Set
                Me.plantidFieldSpecified = value
                Me.RaisePropertyChanged("plantidSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property sortno() As Integer
            Get
                Return Me.sortnoField
            End Get
            Set
                ' A sortno of 0 can be told apart from an absent sortno only through
                ' sortnoSpecified; the stored number is the same in both cases.
                Me.sortnoField = value
                Me.RaisePropertyChanged("sortno")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sortnoSpecified() As Boolean
            Get
                Return Me.sortnoFieldSpecified
            End Get
            Set
                Me.sortnoFieldSpecified = value
                Me.RaisePropertyChanged("sortnoSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property updatedate() As Date
            Get
                Return Me.updatedateField
            End Get
            Set
                ' When updatedateSpecified is True, the Date is written as an XML dateTime text
                ' value; otherwise no updatedate element appears.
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property updateuser() As String
            Get
                Return Me.updateuserField
            End Get
            Set
                ' updateuser is last in the sequence (Order 8). Like the other strings in this
                ' class it has no Specified flag: Nothing omits it, and any string, including an
                ' empty one, is written.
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
    Public Class updateWRRCatchmentPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The assigned object becomes the sole wrrCatchment child element of this wrapper; Nothing
        ''' sends the wrapper empty.
        ''' </summary>
        Private wrrCatchmentField As wrrCatchment
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property wrrCatchment() As wrrCatchment
            Get
                Return Me.wrrCatchmentField
            End Get
            Set
                ' As in the other wrappers, the field is stored before the notification, so
                ' listeners reading wrrCatchment get the object just assigned.
                Me.wrrCatchmentField = value
                Me.RaisePropertyChanged("wrrCatchment")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
