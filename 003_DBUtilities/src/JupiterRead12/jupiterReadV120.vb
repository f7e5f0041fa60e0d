' Defines the XML data contracts exchanged with a SOAP service in the
' urn:oio:dk.geus.jupiter.jupiterReadV120 namespace, shaped for XmlSerializer through their
' attributes. Most classes hold a single key: a borehole number string, a plant ID, a sample ID or
' a water-level round number. getWatLevRoundResponse carries a reply as a watLevRound record,
' whose value-type fields each pair with a Specified flag that decides whether the element is
' written and records whether it was present when read. Every setter stores the value first and
' then raises PropertyChanged, and no class validates what it is given.
Imports System.ComponentModel
Imports System
Imports System.ServiceModel


Namespace JupiterRead12

  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
   System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:oio:dk.geus.jupiter.jupiterReadV120"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code")>  _
  Public Class getBorhRema
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Starts as Nothing, and XmlSerializer omits a reference-type element that is Nothing, so an
    ''' unset message carries no borehole number at all.
    ''' </summary>
    Private boreholeNoField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0, Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property boreholeNo() As String
      Get
        Return Me.boreholeNoField
      End Get
      Set(ByVal value As String)
        ' The value is assigned before notifying, so a handler that reads boreholeNo back inside
        ' PropertyChanged sees the new value.
        Me.boreholeNoField = value
        ' Listeners match on this string, so it must equal the property name exactly; renaming the
        ' property without this literal would silence its notifications.
        Me.RaisePropertyChanged("boreholeNo")
      End Set
    End Property

    ''' <summary>
    ''' Each class in this file declares its own event rather than sharing a base; XmlSerializer
    ''' ignores events, so subscribers never reach the XML.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Protected so derived classes can notify for their own properties; setters call it on every
    ''' assignment, even when the new value equals the old one.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
      ' RaiseEvent does nothing when no handler is attached, so it is harmless on an instance
      ' nobody listens to.
      RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
  End Class

  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
   System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:oio:dk.geus.jupiter.jupiterReadV120"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code")>  _
  Public Class getDRWPlantLandReg
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' An Integer key with no Specified flag is always written, so an unset plantID goes out as 0
    ''' rather than being left out.
    ''' </summary>
    Private plantIDField As Integer

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0, Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property plantID() As Integer
      Get
        Return Me.plantIDField
      End Get
      Set(ByVal value As Integer)
        Me.plantIDField = value
        ' Same notify-after-store order as every other setter in this file.
        Me.RaisePropertyChanged("plantID")
      End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
      RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
  End Class

  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
   System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:oio:dk.geus.jupiter.jupiterReadV120"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code")>  _
  Public Class getCatchPerms
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Same shape as getDRWPlantLandReg: one Integer key at Order 0, written even when it is left
    ''' at 0.
    ''' </summary>
    Private plantIDField As Integer

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0, Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property plantID() As Integer
      Get
        Return Me.plantIDField
      End Get
      Set(ByVal value As Integer)
        Me.plantIDField = value
        ' Raised on each set, including one made by XmlSerializer while reading, so a handler
        ' attached early also fires during deserialization.
        Me.RaisePropertyChanged("plantID")
      End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
      RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
  End Class

  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
   System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:oio:dk.geus.jupiter.jupiterReadV120"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code")>  _
  Public Class getGRWChemAnalysis
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' There is no range check on the sample key, so zero or negative IDs are serialized exactly as
    ''' given.
    ''' </summary>
    Private sampleIDField As Integer

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0, Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property sampleID() As Integer
      Get
        Return Me.sampleIDField
      End Get
      Set(ByVal value As Integer)
        Me.sampleIDField = value
        Me.RaisePropertyChanged("sampleID")
      End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
      RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
  End Class

  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
   System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:oio:dk.geus.jupiter.jupiterReadV120"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code")>  _
  Public Class getWatLevRoundResponse
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Nothing until it is set, or until deserialization meets a return element and builds a
    ''' watLevRound through its parameterless constructor.
    ''' </summary>
    Private returnField As watLevRound

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0, Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property [return]() As watLevRound
      Get
        Return Me.returnField
      End Get
      Set(ByVal value As watLevRound)
        Me.returnField = value
        ' The brackets on [return] only escape the VB keyword, so both the element name and the
        ' notified name are the plain word return.
        Me.RaisePropertyChanged("return")
      End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' RaisePropertyChanged is kept identical across the classes here so that each one notifies in
    ''' the same way.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
      RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
  End Class

  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
   System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:oio:dk.geus.jupiter.jupiterReadV120"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code")>  _
  Public Class watLevRound
    Inherits pcJupiterTable
    ''' <summary>
    ''' XmlSerializer needs a public parameterless constructor to create this record while reading a
    ''' response.
    ''' </summary>
    Public Sub New()
      ' Runs the base class initialisation before any field of this class is used.
      MyBase.New
    End Sub

    ''' <summary>
    ''' Strings need no Specified partner: Nothing already means the element is absent.
    ''' </summary>
    Private descriptionField As String

    ''' <summary>
    ''' Date defaults to Date.MinValue; whether enddate is emitted is decided by
    ''' enddateFieldSpecified, not by this value.
    ''' </summary>
    Private enddateField As Date

    ''' <summary>
    ''' Stays False on a new record, so no enddate is written; after reading, True shows the element
    ''' was present, the only way to tell a missing date from one that equals Date.MinValue.
    ''' </summary>
    Private enddateFieldSpecified As Boolean

    ''' <summary>
    ''' Like enddate, an unset insertdate holds Date.MinValue and is skipped unless its flag is
    ''' True.
    ''' </summary>
    Private insertdateField As Date

    Private insertdateFieldSpecified As Boolean

    Private insertuserField As String

    Private measuredbyField As String

    ''' <summary>
    ''' If measuredfor is set to 42 but measuredforFieldSpecified is left False, the 42 is silently
    ''' dropped on write.
    ''' </summary>
    Private measuredforField As Integer

    Private measuredforFieldSpecified As Boolean

    Private nameField As String

    Private startdateField As Date

    Private startdateFieldSpecified As Boolean

    Private updatedateField As Date

    Private updatedateFieldSpecified As Boolean

    Private updateuserField As String

    ''' <summary>
    ''' Key of the round; like the other Integer fields here, it is omitted unless its Specified
    ''' flag is True.
    ''' </summary>
    Private watlevelroundnoField As Integer

    Private watlevelroundnoFieldSpecified As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0, Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property description() As String
      Get
        Return Me.descriptionField
      End Get
      Set(ByVal value As String)
        Me.descriptionField = value
        ' watLevRound declares no event of its own, so this call resolves to the member inherited
        ' from pcJupiterTable.
        Me.RaisePropertyChanged("description")
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=1, Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property enddate() As Date
      Get
        Return Me.enddateField
      End Get
      Set(ByVal value As Date)
        ' Setting enddate does not touch enddateSpecified; callers must set both, or the date is
        ' not written.
        Me.enddateField = value
        Me.RaisePropertyChanged("enddate")
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property enddateSpecified() As Boolean
      Get
        ' XmlIgnore keeps the flag itself out of the XML; the serializer finds it by the name
        ' enddate plus Specified, so renaming either side breaks the pairing.
        Return Me.enddateFieldSpecified
      End Get
      Set(ByVal value As Boolean)
        Me.enddateFieldSpecified = value
        ' This is a separate notification from enddate's, so setting a date and its flag produces
        ' two events.
        Me.RaisePropertyChanged("enddateSpecified")
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=2, Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property insertdate() As Date
      Get
        Return Me.insertdateField
      End Get
      Set(ByVal value As Date)
        Me.insertdateField = value
        ' Order 2 places insertdate after enddate in the written sequence whether or not enddate
        ' is emitted.
        Me.RaisePropertyChanged("insertdate")
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property insertdateSpecified() As Boolean
      Get
        Return Me.insertdateFieldSpecified
      End Get
      Set(ByVal value As Boolean)
        ' Setting this to True on a record whose insertdate was never assigned emits Date.MinValue
        ' as the date.
        Me.insertdateFieldSpecified = value
        Me.RaisePropertyChanged("insertdateSpecified")
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=3, Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property insertuser() As String
      Get
        Return Me.insertuserField
      End Get
      Set(ByVal value As String)
        Me.insertuserField = value
        ' String properties notify the same way as value types, but they have no flag to keep in
        ' step.
        Me.RaisePropertyChanged("insertuser")
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=4, Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property measuredby() As String
      Get
        Return Me.measuredbyField
      End Get
      Set(ByVal value As String)
        Me.measuredbyField = value
        Me.RaisePropertyChanged("measuredby")
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=5, Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property measuredfor() As Integer
      Get
        Return Me.measuredforField
      End Get
      Set(ByVal value As Integer)
        ' The Integer setter accepts any value, including 0 and negatives, with no check.
        Me.measuredforField = value
        Me.RaisePropertyChanged("measuredfor")
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property measuredforSpecified() As Boolean
      Get
        Return Me.measuredforFieldSpecified
      End Get
      Set(ByVal value As Boolean)
        ' Deserialization sets this to True when a measuredfor element appears, so it can be read
        ' back to test presence.
        Me.measuredforFieldSpecified = value
        Me.RaisePropertyChanged("measuredforSpecified")
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=6, Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property name() As String
      Get
        Return Me.nameField
      End Get
      Set(ByVal value As String)
        Me.nameField = value
        ' The property name string matches the XML element name, because neither is overridden by
        ' an ElementName.
        Me.RaisePropertyChanged("name")
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=7, Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property startdate() As Date
      Get
        Return Me.startdateField
      End Get
      Set(ByVal value As Date)
        Me.startdateField = value
        ' startdate and enddate are stored independently; nothing here requires startdate to
        ' precede enddate.
        Me.RaisePropertyChanged("startdate")
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property startdateSpecified() As Boolean
      Get
        Return Me.startdateFieldSpecified
      End Get
      Set(ByVal value As Boolean)
        Me.startdateFieldSpecified = value
        ' Leaving this False on a new record sends the round without a start date.
        Me.RaisePropertyChanged("startdateSpecified")
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=8, Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property updatedate() As Date
      Get
        Return Me.updatedateField
      End Get
      Set(ByVal value As Date)
        Me.updatedateField = value
        ' Order 8 keeps updatedate between startdate and updateuser in the written sequence.
        Me.RaisePropertyChanged("updatedate")
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property updatedateSpecified() As Boolean
      Get
        Return Me.updatedateFieldSpecified
      End Get
      Set(ByVal value As Boolean)
        Me.updatedateFieldSpecified = value
        ' A flag reset to False after reading removes updatedate from the next serialization
        ' without clearing its value.
        Me.RaisePropertyChanged("updatedateSpecified")
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=9, Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property updateuser() As String
      Get
        Return Me.updateuserField
      End Get
      Set(ByVal value As String)
        Me.updateuserField = value
        ' Kept as a plain String; no format is imposed on the user text.
        Me.RaisePropertyChanged("updateuser")
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=10, Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property watlevelroundno() As Integer
      Get
        ' Last of Orders 0 through 10, which here follow the alphabetical order of the names; once
        ' any member uses Order, XmlSerializer requires it on every serialized member, so a new
        ' field needs its own Order value.
        Return Me.watlevelroundnoField
      End Get
      Set(ByVal value As Integer)
        Me.watlevelroundnoField = value
        Me.RaisePropertyChanged("watlevelroundno")
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property watlevelroundnoSpecified() As Boolean
      Get
        Return Me.watlevelroundnoFieldSpecified
      End Get
      Set(ByVal value As Boolean)
        ' Without this flag set, a round built in code is serialized with no watlevelroundno
        ' element.
        Me.watlevelroundnoFieldSpecified = value
        Me.RaisePropertyChanged("watlevelroundnoSpecified")
      End Set
    End Property
  End Class

  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
   System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:oio:dk.geus.jupiter.jupiterReadV120"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code")>  _
  Public Class getWatLevRound
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Holds the round number for the request; its element is named watLevelRoundNo, whose casing
    ''' differs from watlevelroundno in watLevRound, and XML names are matched case-sensitively.
    ''' </summary>
    Private watLevelRoundNoField As Integer

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0, Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property watLevelRoundNo() As Integer
      Get
        Return Me.watLevelRoundNoField
      End Get
      Set(ByVal value As Integer)
        Me.watLevelRoundNoField = value
        ' The notified name follows this class's casing, watLevelRoundNo, not that of watLevRound.
        Me.RaisePropertyChanged("watLevelRoundNo")
      End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
      RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
  End Class

  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
   System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:oio:dk.geus.jupiter.jupiterReadV120"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code")>  _
  Public Class getRenaBorh
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' This class has the same single string key layout as getBorhRema; an empty string is still
    ''' written as an element, unlike Nothing.
    ''' </summary>
    Private boreholeNoField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0, Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property boreholeNo() As String
      Get
        Return Me.boreholeNoField
      End Get
      Set(ByVal value As String)
        Me.boreholeNoField = value
        Me.RaisePropertyChanged("boreholeNo")
      End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
      RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
  End Class

  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
   System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:oio:dk.geus.jupiter.jupiterReadV120"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code")>  _
  Public Class getFieldWatSoilType
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' The borehole number is kept as a String, so no numeric parsing or trimming happens before it
    ''' is sent.
    ''' </summary>
    Private boreholeNoField As String

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0, Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property boreholeNo() As String
      Get
        Return Me.boreholeNoField
      End Get
      Set(ByVal value As String)
        Me.boreholeNoField = value
        Me.RaisePropertyChanged("boreholeNo")
      End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
      RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
  End Class

  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
   System.Xml.Serialization.XmlTypeAttribute(Namespace:="urn:oio:dk.geus.jupiter.jupiterReadV120"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code")>  _
  Public Class getWRRWatCourInflu
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Same single Integer plantID layout as getDRWPlantLandReg and getCatchPerms, always written,
    ''' defaulting to 0.
    ''' </summary>
    Private plantIDField As Integer

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0, Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property plantID() As Integer
      Get
        Return Me.plantIDField
      End Get
      Set(ByVal value As Integer)
        Me.plantIDField = value
        Me.RaisePropertyChanged("plantID")
      End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
      ' Raised synchronously on the caller's thread, so a handler runs before the setter returns.
      RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
  End Class

End Namespace
