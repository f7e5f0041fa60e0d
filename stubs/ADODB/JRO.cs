// Stand-in for JRO (Microsoft Jet and Replication Objects, a COM library for Windows, not to be
// had here). Compacting needs the Jet OLE DB provider, which is missing here, so it fails as ADO
// does when its provider is not installed.
namespace JRO
{
    public class JetEngine
    {
        public void CompactDatabase(string SourceConnection, string Destconnection)
        {
            throw ADODB.Connection.ProviderNotFound();
        }
    }
}
