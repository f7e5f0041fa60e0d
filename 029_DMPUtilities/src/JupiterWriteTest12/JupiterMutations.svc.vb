' Defines the XML data shapes exchanged by a SOAP service in the jupiterWriteV120 namespace. A
' select request (selectPw) carries SQL text, and a selectResultSet holds the answer as column
' metadata, counts and dataRecord rows. insertAdministratorPw wraps one administrator object for
' an insert call. The remaining classes are wrapped WCF message contracts whose single body
' member, named return, carries an array of elementError or drwFirm. Every serializable class
' shares one pattern: each setter stores the value in a private field and then raises
' PropertyChanged with the property name. Option Strict Off permits late binding and implicit
' narrowing conversions anywhere in this file.
Option Strict Off
Imports System.Web.Services.WebService
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Data.OleDb
Imports System.Xml
Imports System.ServiceModel
Imports System.Configuration.ConfigurationManager
Imports JupiterUtilities2.Utilities2
Imports JupiterUtilities2.LogUtilities2
Imports JupiterUtilities2.DMPUtilities2
Imports JupiterUtilities2.DBUtilities2
Imports JupiterUtilities2.MetaDataUtilities2


Namespace JupiterWriteTest12


#Region "Complex types for selects used in the PowerAccess methods "

  ''' <summary>
  ''' Holds a tabular select result. The Order values 0 to 4 fix the wire sequence as columnNames,
  ''' columnTypes, numCols, numRows and records. Nothing here ties numCols or numRows to the lengths
  ''' of the arrays, so each count is set and serialized on its own.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
   System.SerializableAttribute(),
   System.Diagnostics.DebuggerStepThroughAttribute(),
   System.ComponentModel.DesignerCategoryAttribute("code"),
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.renrano.jupiter.jupiterWriteV120")>
  Public Class selectResultSet
    Implements System.ComponentModel.INotifyPropertyChanged

    Private columnNamesField() As String

    Private columnTypesField() As String

    Private numColsField As Integer

    Private numRowsField As Integer

    Private recordsField() As dataRecord

    ''' <summary>
    ''' Because XmlElement is placed on an array, each item becomes a repeated sibling columnNames
    ''' element with no wrapping parent. IsNullable True writes a Nothing entry as an xsi:nil
    ''' element instead of dropping it.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("columnNames", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=0)>
    Public Property columnNames() As String()
      Get
        Return Me.columnNamesField
      End Get
      Set(value As String())
        ' The field is assigned before the event is raised, so a handler that reads columnNames
        ' already sees the new array. The event fires even when the same array is assigned again.
        Me.columnNamesField = value
        Me.RaisePropertyChanged("columnNames")
      End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("columnTypes", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=1)>
    Public Property columnTypes() As String()
      Get
        Return Me.columnTypesField
      End Get
      Set(value As String())
        Me.columnTypesField = value
        Me.RaisePropertyChanged("columnTypes")
      End Set
    End Property

    ''' <summary>
    ''' numCols is a plain Integer, so it is always serialized and reads as 0 when it was never set.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>
    Public Property numCols() As Integer
      Get
        Return Me.numColsField
      End Get
      Set(value As Integer)
        Me.numColsField = value
        Me.RaisePropertyChanged("numCols")
      End Set
    End Property

    ''' <summary>
    ''' numRows follows numCols on the wire because of its Order of 3.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>
    Public Property numRows() As Integer
      Get
        Return Me.numRowsField
      End Get
      Set(value As Integer)
        Me.numRowsField = value
        Me.RaisePropertyChanged("numRows")
      End Set
    End Property

    ''' <summary>
    ''' Rows are written as repeated records elements after the two counts. A Nothing row in the
    ''' array becomes a nil element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("records", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=4)>
    Public Property records() As dataRecord()
      Get
        Return Me.recordsField
      End Get
      Set(value As dataRecord())
        Me.recordsField = value
        Me.RaisePropertyChanged("records")
      End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' A VB RaiseEvent with no attached handler does nothing, so setters work without any
    ''' subscriber. The name passed in is whatever string the setter supplies, not a checked member
    ''' name.
    ''' </summary>
    Protected Sub RaisePropertyChanged(propertyName As String)
      RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
  End Class

  ''' <summary>
  ''' Represents one row of a selectResultSet: data holds the cell values and id is written after
  ''' them.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
   System.SerializableAttribute(),
   System.Diagnostics.DebuggerStepThroughAttribute(),
   System.ComponentModel.DesignerCategoryAttribute("code"),
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.renrano.jupiter.jupiterWriteV120")>
  Public Class dataRecord
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' The cells are typed as Object, so XmlSerializer tags each value with an xsi:type for its
    ''' runtime type. Only types the serializer can handle can be sent.
    ''' </summary>
    Private dataField() As Object

    Private idField As Integer

    ''' <summary>
    ''' Each cell becomes its own data element in array order, and a Nothing cell appears as
    ''' xsi:nil.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("data", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True, Order:=0)>
    Public Property data() As Object()
      Get
        Return Me.dataField
      End Get
      Set(value As Object())
        Me.dataField = value
        Me.RaisePropertyChanged("data")
      End Set
    End Property

    ''' <summary>
    ''' id is a non-nullable Integer, so an unset id is serialized as 0.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
    Public Property id() As Integer
      Get
        Return Me.idField
      End Get
      Set(value As Integer)
        Me.idField = value
        Me.RaisePropertyChanged("id")
      End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(propertyName As String)
      RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
  End Class

  ''' <summary>
  ''' Request body that carries a single sql string.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
   System.SerializableAttribute(),
   System.Diagnostics.DebuggerStepThroughAttribute(),
   System.ComponentModel.DesignerCategoryAttribute("code"),
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.renrano.jupiter.jupiterWriteV120")>
  Public Class selectPw
    Implements System.ComponentModel.INotifyPropertyChanged

    Private sqlField As String

    ''' <summary>
    ''' With no IsNullable setting, a Nothing sql produces no sql element at all rather than a nil
    ''' element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
    Public Property sql() As String
      Get
        Return Me.sqlField
      End Get
      Set(value As String)
        Me.sqlField = value
        Me.RaisePropertyChanged("sql")
      End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(propertyName As String)
      RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
  End Class
#End Region


#Region "insert Administrator"
  ''' <summary>
  ''' Request wrapper around exactly one administrator object, serialized as an unqualified admin
  ''' element.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),
  System.SerializableAttribute(),
  System.Diagnostics.DebuggerStepThroughAttribute(),
  System.ComponentModel.DesignerCategoryAttribute("code"),
  System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.renrano.jupiter.jupiterWriteV120")>
  Public Class insertAdministratorPw
    Implements System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' The administrator type is referenced here, but its members are not defined in this file.
    ''' </summary>
    Private adminField As administrator

    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
    Public Property admin() As administrator
      Get
        Return Me.adminField
      End Get
      Set(value As administrator)
        Me.adminField = value
        Me.RaisePropertyChanged("admin")
      End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(propertyName As String)
      RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
  End Class


  ''' <summary>
  ''' IsWrapped True places the body inside an outer element named by WrapperName in the
  ''' jupiterWriteV120 namespace. The return array sits inside that element as repeated return
  ''' elements.
  ''' </summary>
  <System.Diagnostics.DebuggerStepThroughAttribute(),
  System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
  System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),
  System.ServiceModel.MessageContractAttribute(WrapperName:="insertDRWPlantCompanyTypePwResponse", WrapperNamespace:="urn:oio:dk.renrano.jupiter.jupiterWriteV120", IsWrapped:=True)>
  Public Class insertDRWPlantCompanyTypePwResponse

    ''' <summary>
    ''' The array is a public field, not a property, so assigning to it raises no event. Order 0
    ''' makes it the first and only body member.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.renrano.jupiter.jupiterWriteV120", Order:=0)>
    <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True)>
    Public [return]() As elementError

    ''' <summary>
    ''' The parameterless constructor lets the message serializer create an instance before it fills
    ''' the return field.
    ''' </summary>
    Public Sub New()
      MyBase.New()
    End Sub

    ''' <summary>
    ''' Stores the array reference given by the caller, so later changes to that array's items show
    ''' up in this response.
    ''' </summary>
    Public Sub New(ByVal [return]() As elementError)
      MyBase.New()
      Me.[return] = [return]
    End Sub
  End Class


  ''' <summary>
  ''' Response for the administrator insert, with the same wrapped layout as the other elementError
  ''' responses.
  ''' </summary>
  <System.Diagnostics.DebuggerStepThroughAttribute(),
  System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
  System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),
  System.ServiceModel.MessageContractAttribute(WrapperName:="insertAdministratorPwResponse", WrapperNamespace:="urn:oio:dk.renrano.jupiter.jupiterWriteV120", IsWrapped:=True)>
  Public Class insertAdministratorPwResponse

    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.renrano.jupiter.jupiterWriteV120", Order:=0)>
    <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True)>
    Public [return]() As elementError

    Public Sub New()
      MyBase.New()
    End Sub

    ''' <summary>
    ''' A Nothing argument leaves return as Nothing, and no return elements are then written.
    ''' </summary>
    Public Sub New(ByVal [return]() As elementError)
      MyBase.New()
      Me.[return] = [return]
    End Sub
  End Class

#End Region

#Region "insert DRWFirm"

  ''' <summary>
  ''' Unlike the other responses, its return array holds drwFirm objects rather than elementError
  ''' entries.
  ''' </summary>
  <System.Diagnostics.DebuggerStepThroughAttribute(),
  System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
  System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),
  System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWFirmInMunicipalityPwResponse", WrapperNamespace:="urn:oio:dk.renrano.jupiter.jupiterWriteV120", IsWrapped:=True)>
  Public Class getDRWFirmInMunicipalityPwResponse

    ''' <summary>
    ''' Nil return elements are allowed, so a Nothing firm in the array is kept in its position.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.renrano.jupiter.jupiterWriteV120", Order:=0)>
    <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True)>
    Public [return]() As drwFirm

    Public Sub New()
      MyBase.New()
    End Sub

    Public Sub New(ByVal [return]() As drwFirm)
      MyBase.New()
      Me.[return] = [return]
    End Sub
  End Class

#End Region

#Region "insert BoreCatchCond"

  ''' <summary>
  ''' The wrapper element is named insertBoreCatchCondPwResponse, and the return array holds
  ''' elementError values.
  ''' </summary>
  <System.Diagnostics.DebuggerStepThroughAttribute(),
  System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
  System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),
  System.ServiceModel.MessageContractAttribute(WrapperName:="insertBoreCatchCondPwResponse", WrapperNamespace:="urn:oio:dk.renrano.jupiter.jupiterWriteV120", IsWrapped:=True)>
  Public Class insertBoreCatchCondPwResponse

    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.renrano.jupiter.jupiterWriteV120", Order:=0)>
    <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True)>
    Public [return]() As elementError

    Public Sub New()
      MyBase.New()
    End Sub

    ''' <summary>
    ''' Fills return in one step when the response is built from an existing error array.
    ''' </summary>
    Public Sub New(ByVal [return]() As elementError)
      MyBase.New()
      Me.[return] = [return]
    End Sub
  End Class

#End Region

#Region "insert WatLevel"


  ''' <summary>
  ''' Response whose wrapper element is insertWatLevelPwResponse and whose body is a repeated return
  ''' element.
  ''' </summary>
  <System.Diagnostics.DebuggerStepThroughAttribute(),
  System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
  System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),
  System.ServiceModel.MessageContractAttribute(WrapperName:="insertWatLevelPwResponse", WrapperNamespace:="urn:oio:dk.renrano.jupiter.jupiterWriteV120", IsWrapped:=True)>
  Public Class insertWatLevelPwResponse

    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.renrano.jupiter.jupiterWriteV120", Order:=0)>
    <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True)>
    Public [return]() As elementError

    Public Sub New()
      MyBase.New()
    End Sub

    ''' <summary>
    ''' The caller owns the passed array, and this constructor only keeps a reference to it.
    ''' </summary>
    Public Sub New(ByVal [return]() As elementError)
      MyBase.New()
      Me.[return] = [return]
    End Sub
  End Class


  ''' <summary>
  ''' Wrapped response for insertWatLevMpPw, with the same elementError return layout as the classes
  ''' above.
  ''' </summary>
  <System.Diagnostics.DebuggerStepThroughAttribute(),
  System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
  System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),
  System.ServiceModel.MessageContractAttribute(WrapperName:="insertWatLevMpPwResponse", WrapperNamespace:="urn:oio:dk.renrano.jupiter.jupiterWriteV120", IsWrapped:=True)>
  Public Class insertWatLevMpPwResponse

    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="urn:oio:dk.renrano.jupiter.jupiterWriteV120", Order:=0)>
    <System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True)>
    Public [return]() As elementError

    Public Sub New()
      MyBase.New()
    End Sub

    ''' <summary>
    ''' As in the other responses, a Nothing argument yields a message body without any return
    ''' elements.
    ''' </summary>
    Public Sub New(ByVal [return]() As elementError)
      MyBase.New()
      Me.[return] = [return]
    End Sub
  End Class

#End Region

End Namespace
