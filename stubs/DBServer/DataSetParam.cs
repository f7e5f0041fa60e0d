// Stand-in for the maker's database web service (DBServer.asmx): the DataSet argument of PutDS*
// as the client writes it (schema + diffgram inside the parameter's element), read into a DataSet.
using System.Data;
using System.Xml;
using System.Xml.Linq;
using System.Xml.Schema;
using System.Xml.Serialization;

public class DataSetParam : IXmlSerializable
{
    public DataSet DataSet = new DataSet();

    XmlSchema IXmlSerializable.GetSchema() => null;

    void IXmlSerializable.ReadXml(XmlReader reader)
    {
        var wrapper = (XElement)XNode.ReadFrom(reader);
        var schema = wrapper.Element(XName.Get("schema", "http://www.w3.org/2001/XMLSchema"));
        var diffgram = wrapper.Element(XName.Get("diffgram", "urn:schemas-microsoft-com:xml-diffgram-v1"));
        if (schema != null) DataSet.ReadXmlSchema(schema.CreateReader());
        if (diffgram != null) DataSet.ReadXml(diffgram.CreateReader(), XmlReadMode.DiffGram);
    }

    void IXmlSerializable.WriteXml(XmlWriter writer) => DataSet.WriteXml(writer, XmlWriteMode.DiffGram);
}
