// Stand-in for the maker's database web service (DBServer.asmx): a DataSet that goes over the wire
// as an ASMX service on .NET Framework writes it (schema + diffgram), with the framework's type
// names (mscorlib) in msdata:DataType, which the program's client on .NET Framework/Mono can load.
using System.Data;
using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;

public class WireDataSet : DataSet, IXmlSerializable
{
    const string CoreLib = "System.Private.CoreLib, Version=10.0.0.0, Culture=neutral, PublicKeyToken=7cec85d7bea7798e";
    const string MsCorLib = "mscorlib, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b77a5c561934e089";

    public WireDataSet() : base("NewDataSet") { }

    XmlSchema IXmlSerializable.GetSchema() => null;

    void IXmlSerializable.ReadXml(XmlReader reader) => throw new NotSupportedException();

    void IXmlSerializable.WriteXml(XmlWriter writer)
    {
        var schema = new StringWriter();
        WriteXmlSchema(schema);
        using (var r = XmlReader.Create(new StringReader(schema.ToString().Replace(CoreLib, MsCorLib))))
        {
            r.MoveToContent();
            writer.WriteNode(r, true);
        }
        WriteXml(writer, XmlWriteMode.DiffGram);
    }
}
