' Defines classes that XmlSerializer maps to and from elements in the jupiterReadV120 namespace.
' Most of them hold a single identifier or borehole number, and one holds a returned drwFirm. Each
' class keeps its values in private fields behind public properties. Every setter writes the field
' and then calls that class's own RaisePropertyChanged with the property's name, which passes the
' change to any subscribers of PropertyChanged. The XmlType and XmlElement attributes fix the
' element names, namespace and child order the serializer uses, and no state is shared between
' classes.
Imports System.ServiceModel

Namespace JupiterReadTest12

    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1590.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code"),
     System.Xml.Serialization.XmlType([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>
    Partial Public Class getDRWPlantCompanyType : Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Backing store for plantID. Because it is an Integer, an instance whose plantID was never
        ''' set serializes as 0 rather than leaving the element out.
        ''' </summary>
        Private plantIDField As Integer

        ''' <summary>
        ''' Form Unqualified writes this child element with no namespace, so it appears as a plain
        ''' plantID under the namespaced parent. Order 0 puts it first in the element sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property plantID() As Integer
            Get
                Return Me.plantIDField
            End Get
            Set(ByVal value As Integer)
                Me.plantIDField = value
                ' This string has to match the property name exactly, because listeners compare
                ' against it. If the property is renamed without updating this literal, listeners
                ' keep waiting on a name that no longer changes. The event fires on every
                ' assignment, including one that stores the value already held.
                Me.RaisePropertyChanged("plantID")
            End Set
        End Property

        ''' <summary>
        ''' Subscribing here is how an observer learns that a property was reassigned. VB backs the
        ''' event with a hidden PropertyChangedEvent field, which RaisePropertyChanged reads below.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The delegate is copied to a local first. A handler removed on another thread between
            ' the null check and the call then cannot cause a null reference.
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the event field is Nothing, so the method returns without doing
            ' anything.
            If (Not (propertyChangedHandler) Is Nothing) Then
                ' The sender is this instance and the argument carries only the name, so handlers
                ' must read the new value back through the property.
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1590.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code"),
     System.Xml.Serialization.XmlType([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>
    Partial Public Class getDRWFirmResponse : Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Holds the response payload. It stays Nothing until the setter or the deserializer
        ''' assigns it, and a Nothing value is left out of the serialized output.
        ''' </summary>
        Private returnField As drwFirm

        ''' <summary>
        ''' The element is named return. The brackets on the property below are there only because
        ''' Return is a VB keyword, and the name raised in the setter uses the unbracketed form.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property [return]() As drwFirm
            Get
                Return Me.returnField
            End Get
            Set(ByVal value As drwFirm)
                Me.returnField = value
                Me.RaisePropertyChanged("return")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1590.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code"),
     System.Xml.Serialization.XmlType([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>
    Partial Public Class getDRWFirm : Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' firmID is the only value this class serializes, so leaving it unset sends 0.
        ''' </summary>
        Private firmIDField As Integer

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property firmID() As Integer
            Get
                Return Me.firmIDField
            End Get
            Set(ByVal value As Integer)
                Me.firmIDField = value
                Me.RaisePropertyChanged("firmID")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1590.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code"),
     System.Xml.Serialization.XmlType([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>
    Partial Public Class getWatlevel : Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' This is a String, unlike the integer identifiers. An unset boreholeNo is therefore
        ''' Nothing, and XmlSerializer omits the element instead of writing an empty one.
        ''' </summary>
        Private boreholeNoField As String

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set(ByVal value As String)
                Me.boreholeNoField = value
                ' getGrout and getDischarg repeat this same single-string shape and notification.
                ' A change to how one of them serializes or notifies should be mirrored in the
                ' others.
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1590.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code"),
     System.Xml.Serialization.XmlType([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>
    Partial Public Class getGrout : Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Separate field from the boreholeNo in getWatlevel. The two classes share a shape but are
        ''' distinct XML types, so neither instance can stand in for the other.
        ''' </summary>
        Private boreholeNoField As String

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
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
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1590.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code"),
     System.Xml.Serialization.XmlType([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>
    Partial Public Class getMeasuringStation : Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Mirrors the plantID field of getDRWPlantCompanyType. The two remain different XML types,
        ''' so a value must be placed in the class the caller actually serializes.
        ''' </summary>
        Private plantIDField As Integer

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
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
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1590.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code"),
     System.Xml.Serialization.XmlType([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>
    Partial Public Class getMapSheet : Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' This class has no data members, so an instance serializes to an empty element. It still
        ''' satisfies INotifyPropertyChanged through this event.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1590.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code"),
     System.Xml.Serialization.XmlType([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>
    Partial Public Class getRecovery : Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' First of the two values in this class, written under Order 0.
        ''' </summary>
        Private boreholeNoField As String

        ''' <summary>
        ''' Second value, written under Order 1 after boreholeNo. When unset it is written as 0.
        ''' </summary>
        Private pumpingNoField As Integer

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set(ByVal value As String)
                Me.boreholeNoField = value
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property

        ''' <summary>
        ''' Order 1 places pumpingNo after boreholeNo. For example, with boreholeNo "B1" and
        ''' pumpingNo 2, the serializer writes a boreholeNo element with text B1 followed by a
        ''' pumpingNo element with text 2. Swapping the two Order values changes that element
        ''' sequence in the output.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
        Public Property pumpingNo() As Integer
            Get
                Return Me.pumpingNoField
            End Get
            Set(ByVal value As Integer)
                Me.pumpingNoField = value
                ' Each property raises only its own name. A listener watching pumpingNo is not
                ' told when boreholeNo changes, and the reverse holds too.
                Me.RaisePropertyChanged("pumpingNo")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1590.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code"),
     System.Xml.Serialization.XmlType([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>
    Partial Public Class getIntakeCatchment : Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Integer identifier and the only member this class serializes. It is written as 0 when
        ''' never assigned.
        ''' </summary>
        Private intakePlantIDField As Integer

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property intakePlantID() As Integer
            Get
                Return Me.intakePlantIDField
            End Get
            Set(ByVal value As Integer)
                Me.intakePlantIDField = value
                ' The literal intakePlantID must track the property name for listeners to match
                ' the notification.
                Me.RaisePropertyChanged("intakePlantID")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.6.1590.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code"),
     System.Xml.Serialization.XmlType([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>
    Partial Public Class getDischarg : Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Same single-string shape as getWatlevel and getGrout. An empty string, unlike Nothing,
        ''' is written as an empty element rather than omitted.
        ''' </summary>
        Private boreholeNoField As String

        <System.Xml.Serialization.XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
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

        ''' <summary>
        ''' This method is Protected rather than Private, so a derived class can raise notifications
        ''' for properties it adds through the same event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class


End Namespace
