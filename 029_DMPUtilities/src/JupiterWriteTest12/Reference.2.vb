' Defines the data objects for one request and reply exchange. insertDRWPlantPw wraps the drwPlant
' that is sent, and insertDRWPlantPwResponse wraps the newPlantIdRet that comes back.
' XmlSerializer reads and writes them through their public properties, using each Order value to
' fix the element sequence, placing the types in the urn namespace and leaving child elements
' unqualified. Every setter stores the value first and then raises PropertyChanged with the
' property's own name, so a listener that reads the property during the event sees the new value.
' Setters do no checks or comparisons, so assigning an equal value still raises the event.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace JupiterWriteTest12
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class insertDRWPlantPwResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the single reply element; it stays Nothing when the reply carries no return
        ''' element.
        ''' </summary>
        Private returnField As newPlantIdRet
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property [return]() As newPlantIdRet
            Get
                Return Me.returnField
            End Get
            Set
                Me.returnField = value
                ' The string must match the property spelling exactly, including the lowercase
                ' "return", or listeners bound by name miss the change; the brackets only escape
                ' the Return keyword.
                Me.RaisePropertyChanged("return")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' In VB, RaiseEvent with no subscribers does nothing, so no null check on the event is
            ' needed.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Public Class newPlantIdRet
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Each array item maps to one repeated elmErr element directly under newPlantIdRet, with
        ''' no wrapper element; because IsNullable is set, a Nothing item is written as an elmErr
        ''' marked xsi:nil.
        ''' </summary>
        Private elmErrField() As elementError
        
        Private plantIdField As Integer
        
        ''' <summary>
        ''' XmlSerializer pairs this flag with plantId by name. An Integer cannot be Nothing, so
        ''' this flag is the only way to tell a missing id from 0: with plantId 0 and the flag False
        ''' no plantId element is written, while with the flag True the output holds plantId 0.
        ''' </summary>
        Private plantIdFieldSpecified As Boolean
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property plantId() As Integer
            Get
                Return Me.plantIdField
            End Get
            Set
                ' Setting plantId does not touch plantIdSpecified, so a caller building this
                ' object must set both for the id to be written.
                Me.plantIdField = value
                Me.RaisePropertyChanged("plantId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property plantIdSpecified() As Boolean
            Get
                Return Me.plantIdFieldSpecified
            End Get
            Set
                ' XmlIgnore keeps the flag itself out of the XML; after reading, it is True only
                ' if a plantId element was present.
                Me.plantIdFieldSpecified = value
                Me.RaisePropertyChanged("plantIdSpecified")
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
    Public Class insertDRWPlantPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The whole request payload; when Nothing, no plant element is written because it is not
        ''' marked nullable.
        ''' </summary>
        Private plantField As drwPlant
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property plant() As drwPlant
            Get
                Return Me.plantField
            End Get
            Set
                Me.plantField = value
                ' Raised after the field is replaced, so handlers read the new plant.
                Me.RaisePropertyChanged("plant")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
