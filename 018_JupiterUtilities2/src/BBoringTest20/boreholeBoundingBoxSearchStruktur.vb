' Describes a rectangular search area as four Double coordinates. XmlSerializer writes them as
' unqualified elements in the order maxX, maxY, minX, minY, as fixed by the Order values. None of
' them has a Specified flag, so all four are always sent, and an unset coordinate goes out as 0.
' Every setter stores its value and raises PropertyChanged with its own property name.
Namespace BBoringTest20
'''<remarks/>
<System.SerializableAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3130.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://svc.miljoeportalBBoringv200.jupiter.geus.dk/")>  _
Public Class boreholeBoundingBoxSearchStruktur
    Inherits Object
    Implements System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Nothing here checks that each min value is below its max. A box with minXUtm32Euref89 600000
    ''' and maxXUtm32Euref89 500000 is stored and sent as given.
    ''' </summary>
    Private maxXUtm32Euref89Field As Double
    
    Private maxYUtm32Euref89Field As Double
    
    Private minXUtm32Euref89Field As Double
    
    Private minYUtm32Euref89Field As Double
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
    Public Property maxXUtm32Euref89() As Double
        Get
            Return Me.maxXUtm32Euref89Field
        End Get
        Set
            ' For example, assigning 600000.0 stores it here and raises one PropertyChanged named
            ' maxXUtm32Euref89. Filling the whole box therefore fires four events, one per
            ' coordinate.
            Me.maxXUtm32Euref89Field = value
            Me.RaisePropertyChanged("maxXUtm32Euref89")
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
    Public Property maxYUtm32Euref89() As Double
        Get
            Return Me.maxYUtm32Euref89Field
        End Get
        Set
            Me.maxYUtm32Euref89Field = value
            Me.RaisePropertyChanged("maxYUtm32Euref89")
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
    Public Property minXUtm32Euref89() As Double
        Get
            Return Me.minXUtm32Euref89Field
        End Get
        Set
            Me.minXUtm32Euref89Field = value
            Me.RaisePropertyChanged("minXUtm32Euref89")
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
    Public Property minYUtm32Euref89() As Double
        Get
            Return Me.minYUtm32Euref89Field
        End Get
        Set
            Me.minYUtm32Euref89Field = value
            Me.RaisePropertyChanged("minYUtm32Euref89")
        End Set
    End Property
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Uses a local copy of the delegate, so a handler removed concurrently between the test and
    ''' the call cannot trigger a null reference.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
        If (Not (propertyChanged) Is Nothing) Then
            propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
End Namespace
