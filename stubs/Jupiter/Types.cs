// Stand-in for the national borehole database's PCJupiterXL web service: the data types on the
// wire (namespace http://ws.pcjupiterxl/, unqualified elements) as the program's generated client
// reads and writes them. A Jupiter object (borehole, intake, ...) keeps its fields as the elements
// it came with, so that every column the client sends reaches the database.
using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;

[XmlType(Namespace = Ns.Jupiter)]
public class selectResult
{
    [XmlElement(Form = XmlSchemaForm.Unqualified, Order = 0)] public elementError error;
    [XmlElement(Form = XmlSchemaForm.Unqualified, Order = 1)] public selectResultSet resultset;
    [XmlElement(Form = XmlSchemaForm.Unqualified, Order = 2)] public responseStatus status;
}

[XmlType(Namespace = Ns.Jupiter)]
public class elementError
{
    [XmlElement(Form = XmlSchemaForm.Unqualified, Order = 0)] public string elementName;
    [XmlElement(Form = XmlSchemaForm.Unqualified, Order = 1)] public string errorMesage;
}

[XmlType(Namespace = Ns.Jupiter)]
public class responseStatus
{
    [XmlElement(Form = XmlSchemaForm.Unqualified, Order = 0)] public string resultReason;
    [XmlElement(Form = XmlSchemaForm.Unqualified, Order = 1)] public string resultDetail;
    [XmlElement(Form = XmlSchemaForm.Unqualified, Order = 2)] public string resultCode;
}

[XmlType(Namespace = Ns.Jupiter)]
public class selectResultSet
{
    [XmlElement("columnNames", Form = XmlSchemaForm.Unqualified, Order = 0)] public string[] columnNames;
    [XmlElement("columnTypes", Form = XmlSchemaForm.Unqualified, Order = 1)] public string[] columnTypes;
    [XmlElement(Form = XmlSchemaForm.Unqualified, Order = 2)] public int numCols;
    [XmlElement(Form = XmlSchemaForm.Unqualified, Order = 3)] public int numRows;
    [XmlElement("records", Form = XmlSchemaForm.Unqualified, Order = 4)] public dataRecord[] records;
}

[XmlType(Namespace = Ns.Jupiter)]
public class dataRecord
{
    [XmlElement("data", Form = XmlSchemaForm.Unqualified, IsNullable = true, Order = 0)] public string[] data;
}

// The answer to a CUD call: one row per request (typed on the wire by xsi:type) and the total.
[XmlType(Namespace = Ns.Jupiter)]
[XmlInclude(typeof(boreholeResponse)), XmlInclude(typeof(intakeResponse)), XmlInclude(typeof(grwchemsampleResponse)), XmlInclude(typeof(grwchemanalysisResponse))]
public class responseAll
{
    [XmlElement("responseRow", Form = XmlSchemaForm.Unqualified, IsNullable = true, Order = 0)] public object[] responseRow;
    [XmlElement(Form = XmlSchemaForm.Unqualified, Order = 1)] public responseStatus totalStatus;
}

[XmlType(Namespace = Ns.Jupiter)]
public class boreholeResponse
{
    [XmlElement(Form = XmlSchemaForm.Unqualified, Order = 0)] public responseStatus status;
    [XmlElement(Form = XmlSchemaForm.Unqualified, Order = 1)] public JObject borehole;
}

// A Jupiter object: its fields as the elements that carry them (<boreholeno>, <xutm> ...).
public class JObject
{
    [XmlAnyElement] public XmlElement[] Fields;
}

public abstract class JRequest
{
    [XmlElement(Form = XmlSchemaForm.Unqualified, Order = 0)] public string action;
    [XmlIgnore] public abstract JObject Item { get; }
}

[XmlType(Namespace = Ns.Jupiter)]
public class boreholeRequest : JRequest
{
    [XmlElement(Form = XmlSchemaForm.Unqualified, Order = 1)] public JObject borehole;
    public override JObject Item => borehole;
}

[XmlType(Namespace = Ns.Jupiter)]
public class intakeRequest : JRequest
{
    [XmlElement(Form = XmlSchemaForm.Unqualified, Order = 1)] public JObject intake;
    public override JObject Item => intake;
}

[XmlType(Namespace = Ns.Jupiter)]
public class grwchemsampleRequest : JRequest
{
    [XmlElement(Form = XmlSchemaForm.Unqualified, Order = 1)] public JObject grwchemsample;
    public override JObject Item => grwchemsample;
}

[XmlType(Namespace = Ns.Jupiter)]
public class grwchemanalysisRequest : JRequest
{
    [XmlElement(Form = XmlSchemaForm.Unqualified, Order = 1)] public JObject grwchemanalysis;
    public override JObject Item => grwchemanalysis;
}

[XmlType(Namespace = Ns.Jupiter)]
public class intakeResponse
{
    [XmlElement(Form = XmlSchemaForm.Unqualified, Order = 0)] public responseStatus status;
    [XmlElement(Form = XmlSchemaForm.Unqualified, Order = 1)] public JObject intake;
}

[XmlType(Namespace = Ns.Jupiter)]
public class grwchemsampleResponse
{
    [XmlElement(Form = XmlSchemaForm.Unqualified, Order = 0)] public responseStatus status;
    [XmlElement(Form = XmlSchemaForm.Unqualified, Order = 1)] public JObject grwchemsample;
}

[XmlType(Namespace = Ns.Jupiter)]
public class grwchemanalysisResponse
{
    [XmlElement(Form = XmlSchemaForm.Unqualified, Order = 0)] public responseStatus status;
    [XmlElement(Form = XmlSchemaForm.Unqualified, Order = 1)] public JObject grwchemanalysis;
}
