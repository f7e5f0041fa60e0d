// Stand-in for the maker's database web service (DBServer.asmx): an Object result (ExecuteSQL*,
// GetVal*) written as an ASMX service writes one, with its xsi:type, so that the program's client
// reads it back as Integer, Double, String, Date, Guid ... and not as bare XML nodes.
using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;

public class TypedValue : IXmlSerializable
{
    const string Xsi = "http://www.w3.org/2001/XMLSchema-instance";
    const string Xsd = "http://www.w3.org/2001/XMLSchema";
    public object Value;

    public TypedValue() { }
    public TypedValue(object value) { Value = value; }

    XmlSchema IXmlSerializable.GetSchema() => null;

    void IXmlSerializable.ReadXml(XmlReader reader) => Value = reader.ReadElementContentAsString();

    void IXmlSerializable.WriteXml(XmlWriter w)
    {
        if (Value == null || Value is DBNull) { w.WriteAttributeString("nil", Xsi, "true"); return; }
        var (ns, type, text) = Value switch
        {
            int i => (Xsd, "int", XmlConvert.ToString(i)),
            long l => (Xsd, "long", XmlConvert.ToString(l)),
            short s => (Xsd, "short", XmlConvert.ToString(s)),
            byte b => (Xsd, "unsignedByte", XmlConvert.ToString(b)),
            double d => (Xsd, "double", XmlConvert.ToString(d)),
            decimal m => (Xsd, "decimal", XmlConvert.ToString(m)),
            bool f => (Xsd, "boolean", XmlConvert.ToString(f)),
            DateTime t => (Xsd, "dateTime", XmlConvert.ToString(t, XmlDateTimeSerializationMode.Unspecified)),
            Guid g => ("http://microsoft.com/wsdl/types/", "guid", g.ToString()),
            byte[] a => (Xsd, "base64Binary", Convert.ToBase64String(a)),
            _ => (Xsd, "string", Convert.ToString(Value, System.Globalization.CultureInfo.InvariantCulture)),
        };
        w.WriteAttributeString("xmlns", "t", null, ns);
        w.WriteAttributeString("type", Xsi, "t:" + type);
        w.WriteString(text);
    }
}
