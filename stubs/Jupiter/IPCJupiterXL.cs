// Stand-in for the national borehole database's PCJupiterXL web service: the SOAP contract that the
// program's generated client (003_DBUtilities/src/PCJupiterXLProd, namespace http://ws.pcjupiterxl/)
// calls, with its wrapper and element names, for the operations the program uses: select and the
// CUD calls of boreholes, intakes, water samples and their analyses.
using System.ServiceModel;
using System.Xml.Schema;
using System.Xml.Serialization;

[ServiceContract(Namespace = Ns.Jupiter, Name = "PCJupiterXL")]
[XmlSerializerFormat(SupportFaults = true)]
public interface IPCJupiterXL
{
    [OperationContract] selectResponse select(selectRequest request);
    [OperationContract] boreholeCUDResponse boreholeCUD(boreholeCUDRequest request);
    [OperationContract] intakeCUDResponse intakeCUD(intakeCUDRequest request);
    [OperationContract] grwchemsampleCUDResponse grwchemsampleCUD(grwchemsampleCUDRequest request);
    [OperationContract] grwchemanalysisCUDResponse grwchemanalysisCUD(grwchemanalysisCUDRequest request);
}

public static class Ns { public const string Jupiter = "http://ws.pcjupiterxl/"; }

[MessageContract(WrapperName = "select", WrapperNamespace = Ns.Jupiter, IsWrapped = true)]
public class selectRequest
{
    [MessageBodyMember(Namespace = Ns.Jupiter, Order = 0)]
    [XmlElement(Form = XmlSchemaForm.Unqualified, IsNullable = true)]
    public string sql;
}

[MessageContract(WrapperName = "selectResponse", WrapperNamespace = Ns.Jupiter, IsWrapped = true)]
public class selectResponse
{
    [MessageBodyMember(Namespace = Ns.Jupiter, Order = 0)]
    [XmlElement(Form = XmlSchemaForm.Unqualified)]
    public selectResult @return;
}


[MessageContract(WrapperName = "boreholeCUD", WrapperNamespace = Ns.Jupiter, IsWrapped = true)]
public class boreholeCUDRequest
{
    [MessageBodyMember(Namespace = Ns.Jupiter, Order = 0)]
    [XmlElement("boreholeRequest", Form = XmlSchemaForm.Unqualified, IsNullable = true)]
    public boreholeRequest[] boreholeRequest;
}

[MessageContract(WrapperName = "boreholeCUDResponse", WrapperNamespace = Ns.Jupiter, IsWrapped = true)]
public class boreholeCUDResponse
{
    [MessageBodyMember(Namespace = Ns.Jupiter, Order = 0)]
    [XmlElement(Form = XmlSchemaForm.Unqualified)]
    public responseAll totalResponse;
}

[MessageContract(WrapperName = "intakeCUD", WrapperNamespace = Ns.Jupiter, IsWrapped = true)]
public class intakeCUDRequest
{
    [MessageBodyMember(Namespace = Ns.Jupiter, Order = 0)]
    [XmlElement("intakeRequest", Form = XmlSchemaForm.Unqualified, IsNullable = true)]
    public intakeRequest[] intakeRequest;
}

[MessageContract(WrapperName = "intakeCUDResponse", WrapperNamespace = Ns.Jupiter, IsWrapped = true)]
public class intakeCUDResponse
{
    [MessageBodyMember(Namespace = Ns.Jupiter, Order = 0)]
    [XmlElement(Form = XmlSchemaForm.Unqualified)]
    public responseAll totalResponse;
}

[MessageContract(WrapperName = "grwchemsampleCUD", WrapperNamespace = Ns.Jupiter, IsWrapped = true)]
public class grwchemsampleCUDRequest
{
    [MessageBodyMember(Namespace = Ns.Jupiter, Order = 0)]
    [XmlElement("grwchemsampleRequest", Form = XmlSchemaForm.Unqualified, IsNullable = true)]
    public grwchemsampleRequest[] grwchemsampleRequest;
}

[MessageContract(WrapperName = "grwchemsampleCUDResponse", WrapperNamespace = Ns.Jupiter, IsWrapped = true)]
public class grwchemsampleCUDResponse
{
    [MessageBodyMember(Namespace = Ns.Jupiter, Order = 0)]
    [XmlElement(Form = XmlSchemaForm.Unqualified)]
    public responseAll totalResponse;
}

[MessageContract(WrapperName = "grwchemanalysisCUD", WrapperNamespace = Ns.Jupiter, IsWrapped = true)]
public class grwchemanalysisCUDRequest
{
    [MessageBodyMember(Namespace = Ns.Jupiter, Order = 0)]
    [XmlElement("grwchemanalysisRequest", Form = XmlSchemaForm.Unqualified, IsNullable = true)]
    public grwchemanalysisRequest[] grwchemanalysisRequest;
}

[MessageContract(WrapperName = "grwchemanalysisCUDResponse", WrapperNamespace = Ns.Jupiter, IsWrapped = true)]
public class grwchemanalysisCUDResponse
{
    [MessageBodyMember(Namespace = Ns.Jupiter, Order = 0)]
    [XmlElement(Form = XmlSchemaForm.Unqualified)]
    public responseAll totalResponse;
}
