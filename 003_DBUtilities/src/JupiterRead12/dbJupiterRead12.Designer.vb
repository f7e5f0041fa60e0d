Imports System.ComponentModel
Imports System.Xml.Serialization


Namespace JupiterRead12
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Public Class storeDoc
        Inherits pcJupiterTable
        
        Private commentsField As String
        
        Private fileidField As Integer
        
        Private fileidFieldSpecified As Boolean
        
        Private filetypeField As String
        
        Private insertdateField As Date
        
        Private insertdateFieldSpecified As Boolean
        
        Private insertuserField As String
        
        Private updatedateField As Date
        
        Private updatedateFieldSpecified As Boolean
        
        Private updateuserField As String
        
        Private urlField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property comments() As String
            Get
                Return Me.commentsField
            End Get
            Set
                Me.commentsField = value
                Me.RaisePropertyChanged("comments")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property fileid() As Integer
            Get
                Return Me.fileidField
            End Get
            Set
                Me.fileidField = value
                Me.RaisePropertyChanged("fileid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fileidSpecified() As Boolean
            Get
                Return Me.fileidFieldSpecified
            End Get
            Set
                Me.fileidFieldSpecified = value
                Me.RaisePropertyChanged("fileidSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property filetype() As String
            Get
                Return Me.filetypeField
            End Get
            Set
                Me.filetypeField = value
                Me.RaisePropertyChanged("filetype")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property updatedate() As Date
            Get
                Return Me.updatedateField
            End Get
            Set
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
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property updateuser() As String
            Get
                Return Me.updateuserField
            End Get
            Set
                Me.updateuserField = value
                Me.RaisePropertyChanged("updateuser")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property url() As String
            Get
                Return Me.urlField
            End Get
            Set
                Me.urlField = value
                Me.RaisePropertyChanged("url")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Serializable(),  _
     XmlInclude(GetType(jupHeadr)),  _
     XmlInclude(GetType(abandGrout)),  _
     XmlInclude(GetType(outtake)),  _
     XmlInclude(GetType(plantDoc)),  _
     XmlInclude(GetType(deposEnv)),  _
     XmlInclude(GetType(drwChemAnalysis)),  _
     XmlInclude(GetType(lithstra)),  _
     XmlInclude(GetType(abandParam)),  _
     XmlInclude(GetType(wrrCatchment)),  _
     XmlInclude(GetType(borehole)),  _
     XmlInclude(GetType(wrrExport)),  _
     XmlInclude(GetType(drwSampleRemark)),  _
     XmlInclude(GetType(drwPlant)),  _
     XmlInclude(GetType(jupTabDe)),  _
     XmlInclude(GetType(drwChemSample)),  _
     XmlInclude(GetType(grwSampleRemark)),  _
     XmlInclude(GetType(climStra)),  _
     XmlInclude(GetType(jupTable)),  _
     XmlInclude(GetType(secSampleMix)),  _
     XmlInclude(GetType(wrrFeeBill)),  _
     XmlInclude(GetType(drwPlantIntake)),  _
     XmlInclude(GetType(codeType)),  _
     XmlInclude(GetType(jupHiera)),  _
     XmlInclude(GetType(borhRema)),  _
     XmlInclude(GetType(drwPlantLandReg)),  _
     XmlInclude(GetType(catchPerm)),  _
     XmlInclude(GetType(grwChemAnalysis)),  _
     XmlInclude(GetType(watLevRound)),  _
     XmlInclude(GetType(renaBorh)),  _
     XmlInclude(GetType(fieldWatSoilType)),  _
     XmlInclude(GetType(wrrWatCourInflu)),  _
     XmlInclude(GetType(code)),  _
     XmlInclude(GetType(borhDiam)),  _
     XmlInclude(GetType(storeDoc)),  _
     XmlInclude(GetType(secSample)),  _
     XmlInclude(GetType(administrator)),  _
     XmlInclude(GetType(jupFieDe)),  _
     XmlInclude(GetType(compoundList)),  _
     XmlInclude(GetType(jupHeaDe)),  _
     XmlInclude(GetType(drwPlantCompanyType)),  _
     XmlInclude(GetType(drwFirm)),  _
     XmlInclude(GetType(grout)),  _
     XmlInclude(GetType(measuringStation)),  _
     XmlInclude(GetType(recovery)),  _
     XmlInclude(GetType(mapSheet)),  _
     XmlInclude(GetType(intakeCatchment)),  _
     XmlInclude(GetType(discharg)),  _
     XmlInclude(GetType(watlevel)),  _
     XmlInclude(GetType(wrrWatCourDrain)),  _
     XmlInclude(GetType(pumping)),  _
     XmlInclude(GetType(casing)),  _
     XmlInclude(GetType(rckSymCo)),  _
     XmlInclude(GetType(wrrSupply)),  _
     XmlInclude(GetType(grwChemSample)),  _
     XmlInclude(GetType(bioStra)),  _
     XmlInclude(GetType(lithSamp)),  _
     XmlInclude(GetType(watlevMp)),  _
     XmlInclude(GetType(chroStra)),  _
     XmlInclude(GetType(gravPack)),  _
     XmlInclude(GetType(boreDoc)),  _
     XmlInclude(GetType(limitList)),  _
     XmlInclude(GetType(supplAnalyseParam)),  _
     XmlInclude(GetType(boreCatchCond)),  _
     XmlInclude(GetType(screen)),  _
     XmlInclude(GetType(secAnalysis)),  _
     XmlInclude(GetType(jupField)),  _
     XmlInclude(GetType(treatmentPlant)),  _
     XmlInclude(GetType(intake)),  _
     XmlInclude(GetType(fieldWatCond)),  _
     XmlInclude(GetType(municipality2007)),  _
     XmlInclude(GetType(drilMeth)),  _
     XmlInclude(GetType(drwFirmRef))>  _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Public Class pcJupiterTable
        Implements System.ComponentModel.INotifyPropertyChanged
        
        '''<remarks/>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Public Class getWatlevMp
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private boreholeNoField As String
        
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
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Public Class getJupHeadr
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        '''<remarks/>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Public Class getAbandGrout
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private boreholeNoField As String
        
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
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.Serializable(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1590.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:oio:dk.geus.jupiter.jupiterReadV120")>  _
    Public Class getOuttake
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private boreholeNoField As String
        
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
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
