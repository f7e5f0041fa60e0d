' Holds data classes that an XmlSerializer maps to and from elements in the
' urn:oio:dk.geus.jupiter.jupiterWriteV120 XML namespace, each wrapping either the parameters of
' one write request or the return value of one response. Each class keeps its values in private
' fields behind properties whose setters store the new value and then call that class's
' RaisePropertyChanged with the property's name, so bound listeners hear of every assignment. The
' Order values on the element attributes fix the sequence in which child elements are written.
' Unqualified form means those child elements carry no namespace prefix even though the enclosing
' type is namespaced. The classes are Partial, so other declarations of the same class can add
' members alongside these.
Option Strict On
Option Explicit On


Namespace JupiterWrite12
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterWriteV120")>  _
    Partial Public Class insertGRWChemSamplePw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the request's single payload object. It stays Nothing until assigned, and a
        ''' Nothing value writes no grwChemSample element, because the element attribute leaves
        ''' IsNullable at its default of False.
        ''' </summary>
        Private grwChemSampleField As grwChemSample
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property grwChemSample() As grwChemSample
            Get
                Return Me.grwChemSampleField
            End Get
            Set
                ' The field is assigned before the event fires, so a handler that reads
                ' grwChemSample during the event already sees the new object. Nothing compares old
                ' and new values, so assigning the same reference again still raises the event.
                Me.grwChemSampleField = value
                ' The string must match the property name exactly. Listeners that filter on
                ' e.PropertyName would silently stop reacting if the property were renamed without
                ' changing this literal.
                Me.RaisePropertyChanged("grwChemSample")
            End Set
        End Property
        
        ''' <summary>
        ''' Declaring the event makes Visual Basic create the hidden PropertyChangedEvent delegate
        ''' field that RaisePropertyChanged reads. That field is Nothing while no handler is
        ''' attached.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Only this class and its subclasses can announce changes through this method, and every
        ''' setter above calls it right after storing its field.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The delegate is copied into a local first. A handler removed on another thread
            ' between the test and the call therefore cannot turn the invocation into a call on
            ' Nothing.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the copied delegate is Nothing, so the method returns without
            ' doing anything and the setter finishes normally.
            If (Not (propertyChanged) Is Nothing) Then
                ' Calls every attached handler in the order they subscribed, with this instance as
                ' sender. An exception from a handler propagates out through the setter, after the
                ' field has already changed, so the object keeps the new value.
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
    Partial Public Class deleteCatchPermPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Being an Integer, this defaults to 0, so a request built without setting permissionid
        ''' still writes a permissionid element containing 0. No Specified flag exists here to leave
        ''' the element out.
        ''' </summary>
        Private permissionidField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property permissionid() As Integer
            Get
                Return Me.permissionidField
            End Get
            Set
                Me.permissionidField = value
                ' Fires on every assignment, including assigning 0 over 0, since no comparison
                ' with the previous value is made.
                Me.RaisePropertyChanged("permissionid")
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
    Partial Public Class deleteDRWSampleRemarkPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Written first (Order 0), ahead of remarkid. Both are Integers, so either one left unset
        ''' is written as 0 rather than omitted.
        ''' </summary>
        Private sampleidField As Integer
        
        ''' <summary>
        ''' Written second (Order 1), directly after sampleid, in the element sequence of this
        ''' request.
        ''' </summary>
        Private remarkidField As Integer
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property remarkid() As Integer
            Get
                Return Me.remarkidField
            End Get
            Set
                Me.remarkidField = value
                Me.RaisePropertyChanged("remarkid")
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
    Partial Public Class updateDRWFirmPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the firm object sent with this request. When it is Nothing the drwFirm element is
        ''' not written at all.
        ''' </summary>
        Private drwFirmField As drwFirm
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property drwFirm() As drwFirm
            Get
                Return Me.drwFirmField
            End Get
            Set
                Me.drwFirmField = value
                Me.RaisePropertyChanged("drwFirm")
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
    Partial Public Class deleteDRWChemAnalysisPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The first of three Integer keys written in sequence: sampleid, then compoundno, then
        ''' analysisno. Each defaults to 0 when not set.
        ''' </summary>
        Private sampleidField As Integer
        
        ''' <summary>
        ''' Written between sampleid and analysisno because its element attribute carries Order 1.
        ''' </summary>
        Private compoundnoField As Integer
        
        ''' <summary>
        ''' Written last (Order 2). Like the other two, it is always present in the output, even if
        ''' never assigned.
        ''' </summary>
        Private analysisnoField As Integer
        
        '''<remarks/>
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
        
        '''<remarks/>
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
        
        '''<remarks/>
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
    Partial Public Class deleteWatlevelPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Unlike the Integer identifiers in this file, this String can be Nothing. Nothing writes
        ''' no boreholeNo element, while an empty string writes an empty boreholeNo element.
        ''' </summary>
        Private boreholeNoField As String
        
        ''' <summary>
        ''' Written after boreholeNo (Order 1). It defaults to 0 and is always written.
        ''' </summary>
        Private watlevelNoField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property boreholeNo() As String
            Get
                Return Me.boreholeNoField
            End Get
            Set
                Me.boreholeNoField = value
                Me.RaisePropertyChanged("boreholeNo")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property watlevelNo() As Integer
            Get
                Return Me.watlevelNoField
            End Get
            Set
                Me.watlevelNoField = value
                Me.RaisePropertyChanged("watlevelNo")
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
    Partial Public Class insertWRRWatCourDrainPwResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Receives the response payload when a response element is read. It stays Nothing if the
        ''' response carries no return element.
        ''' </summary>
        Private returnField As newWrrWatCourDrainRet
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property [return]() As newWrrWatCourDrainRet
            Get
                Return Me.returnField
            End Get
            Set
                Me.returnField = value
                ' The event reports the name "return" without brackets. The brackets on the
                ' property declaration only escape the Visual Basic keyword and are not part of
                ' the member's name.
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
    Partial Public Class newWrrWatCourDrainRet
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the value read from or written to the drainageareaid element. Whether that element
        ''' appears at all is governed by drainageareaidFieldSpecified below.
        ''' </summary>
        Private drainageareaidField As Integer
        
        ''' <summary>
        ''' The XmlSerializer treats a Boolean property named drainageareaidSpecified as the
        ''' presence flag for drainageareaid. When the flag is False the element is left out on
        ''' writing, and on reading the flag becomes True only if the element was present. For
        ''' example, reading a response without drainageareaid leaves drainageareaid at 0 and the
        ''' flag False, which tells a real 0 apart from a missing value.
        ''' </summary>
        Private drainageareaidFieldSpecified As Boolean
        
        ''' <summary>
        ''' Each array item is written as its own elmErr element directly inside this element, with
        ''' no wrapping element. A Nothing item becomes an elmErr element marked xsi:nil because
        ''' IsNullable is True, while a Nothing array writes no elmErr elements at all.
        ''' </summary>
        Private elmErrField() As elementError
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property drainageareaid() As Integer
            Get
                Return Me.drainageareaidField
            End Get
            Set
                ' Assigning drainageareaid does not set drainageareaidSpecified. A caller that
                ' builds this object for writing must also set the flag to True, or the value is
                ' dropped from the output.
                Me.drainageareaidField = value
                Me.RaisePropertyChanged("drainageareaid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property drainageareaidSpecified() As Boolean
            Get
                Return Me.drainageareaidFieldSpecified
            End Get
            Set
                Me.drainageareaidFieldSpecified = value
                ' Raises its own notification under the Specified name, so a binding on the flag
                ' updates independently of one on drainageareaid.
                Me.RaisePropertyChanged("drainageareaidSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("elmErr", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=1)>  _
        Public Property elmErr() As elementError()
            Get
                ' Returns the stored array reference itself. Changing an item inside the returned
                ' array alters this object without raising PropertyChanged.
                Return Me.elmErrField
            End Get
            Set
                ' Only replacing the whole array raises the event. Items written into the existing
                ' array afterwards go unannounced.
                Me.elmErrField = value
                Me.RaisePropertyChanged("elmErr")
            End Set
        End Property
        
        ''' <summary>
        ''' Every class here inherits Object directly, so this event and the method below are
        ''' repeated in each class rather than inherited.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' Same guard as in the other classes: with no handler attached, setting any of the
            ' three properties just stores the value.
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
    Partial Public Class insertWRRWatCourDrainPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the drain object sent with this request. A Nothing value writes no wrrWatCourDrain
        ''' element.
        ''' </summary>
        Private wrrWatCourDrainField As wrrWatCourDrain
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property wrrWatCourDrain() As wrrWatCourDrain
            Get
                Return Me.wrrWatCourDrainField
            End Get
            Set
                Me.wrrWatCourDrainField = value
                ' Fires after the reference is stored. Changes made later to the wrrWatCourDrain
                ' object's own members raise nothing here.
                Me.RaisePropertyChanged("wrrWatCourDrain")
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
    Partial Public Class insertDRWChemAnalysisPw
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The element is named analysis, taken from the property name because the attribute gives
        ''' no explicit name, even though it holds a drwChemAnalysis.
        ''' </summary>
        Private analysisField As drwChemAnalysis
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property analysis() As drwChemAnalysis
            Get
                Return Me.analysisField
            End Get
            Set
                Me.analysisField = value
                ' Listeners must watch for "analysis", not the type name drwChemAnalysis, since
                ' the string passed is the property's name.
                Me.RaisePropertyChanged("analysis")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' A Nothing delegate means no handler is attached, so the setter's call ends here with
            ' only the field updated.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace
