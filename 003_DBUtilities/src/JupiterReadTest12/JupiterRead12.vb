' Defines the reply message bodies for eight read operations of a SOAP service. Each class is
' wrapped in an element named after the class and carries one array, sent as repeated elements
' named return. The XmlSerializer attributes on that field map the array to and from XML. The
' classes share no state, and because each is Partial, other declarations may add members to it.
Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace JupiterReadTest12
'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),
 System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWPlantIntakePlantResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=True)>
Partial Public Class getDRWPlantIntakePlantResponse
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),
     System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True)>
    Public [return] As drwPlantIntake()
    
    '''<remarks/>
    Public Sub New()
        ' Leaves return as Nothing until deserialization fills it. A reply that holds no return
        ' element may leave the field Nothing rather than an empty array, so callers should check
        ' for Nothing before they take its Length or loop over it.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal [return] As drwPlantIntake())
        MyBase.New
        ' Stores the caller's array reference as is, with no copy. Later changes to that array's
        ' elements show up in this message, and passing Nothing builds a reply with no items.
        Me.[return] = [return]
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),
 System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWPlantIntakeBorResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=True)>
Partial Public Class getDRWPlantIntakeBorResponse
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),
     System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True)>
    Public [return] As drwPlantIntake()
    
    '''<remarks/>
    Public Sub New()
        ' This class has the same shape and element type, drwPlantIntake, as
        ' getDRWPlantIntakePlantResponse. Only the wrapper name in the MessageContract attribute
        ' tells the two replies apart, so that name must match the reply the service sends.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal [return] As drwPlantIntake())
        MyBase.New
        ' The array is shared with the caller, as in the other constructors of this file.
        Me.[return] = [return]
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),
 System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWSampleRemarkResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=True)>
Partial Public Class getDRWSampleRemarkResponse
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),
     System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True)>
    Public [return] As drwSampleRemark()
    
    '''<remarks/>
    Public Sub New()
        ' With Order:=0 on its only body member, return is the first and only child of the wrapper
        ' element. Unqualified form means the return elements carry no namespace prefix, although
        ' the wrapper element is in the service namespace.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal [return] As drwSampleRemark())
        MyBase.New
        ' Keeps the drwSampleRemark array by reference. The message holds exactly the elements the
        ' caller put in it, in the same order.
        Me.[return] = [return]
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),
 System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWPlantLandRegResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=True)>
Partial Public Class getDRWPlantLandRegResponse
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),
     System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True)>
    Public [return] As drwPlantLandReg()
    
    '''<remarks/>
    Public Sub New()
        ' Used when the reply is read. The return field stays Nothing until the serializer finds
        ' drwPlantLandReg items for it.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal [return] As drwPlantLandReg())
        MyBase.New
        ' Builds a getDRWPlantLandRegResponse around an existing array, for example when code must
        ' produce this reply without a service call.
        Me.[return] = [return]
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),
 System.ServiceModel.MessageContractAttribute(WrapperName:="getCatchPermsResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=True)>
Partial Public Class getCatchPermsResponse
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),
     System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True)>
    Public [return] As catchPerm()
    
    '''<remarks/>
    Public Sub New()
        ' Starts with no catchPerm items. The field is public and has no checks, so any code may
        ' later replace it or set it back to Nothing.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal [return] As catchPerm())
        MyBase.New
        ' The catchPerm array is stored without validation, so an array that holds Nothing entries
        ' is kept as it is.
        Me.[return] = [return]
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),
 System.ServiceModel.MessageContractAttribute(WrapperName:="getCompoundListResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=True)>
Partial Public Class getCompoundListResponse
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),
     System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True)>
    Public [return] As compoundList()
    
    '''<remarks/>
    Public Sub New()
        ' Gives the serializer an empty instance to fill with compoundList items from the
        ' getCompoundListResponse wrapper.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal [return] As compoundList())
        MyBase.New
        ' Stores the compoundList array reference. Item order in the array is the order of the
        ' return elements in the body.
        Me.[return] = [return]
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),
 System.ServiceModel.MessageContractAttribute(WrapperName:="getDRWFirmRefResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=True)>
Partial Public Class getDRWFirmRefResponse
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),
     System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True)>
    Public [return] As drwFirmRef()
    
    '''<remarks/>
    Public Sub New()
        ' Leaves the drwFirmRef array unset, to be filled from the return elements of the reply.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal [return] As drwFirmRef())
        MyBase.New
        ' Keeps the given drwFirmRef array by reference, with no copy and no null check.
        Me.[return] = [return]
    End Sub
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),
 System.ServiceModel.MessageContractAttribute(WrapperName:="getBoreCatchCondResponse", WrapperNamespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", IsWrapped:=True)>
Partial Public Class getBoreCatchCondResponse
    
    '''<remarks/>
    <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="urn:oio:dk.geus.jupiter.jupiterReadV120", Order:=0),
     System.Xml.Serialization.XmlElementAttribute("return", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=True)>
    Public [return] As boreCatchCond()
    
    '''<remarks/>
    Public Sub New()
        ' Gives the serializer an empty getBoreCatchCondResponse to fill. Its return field holds
        ' boreCatchCond items once the reply is read.
        MyBase.New
    End Sub
    
    '''<remarks/>
    Public Sub New(ByVal [return] As boreCatchCond())
        MyBase.New
        ' Stores the boreCatchCond array as given. An empty array and Nothing stay distinct here,
        ' but both yield a reply with no return items.
        Me.[return] = [return]
    End Sub
End Class
End Namespace
