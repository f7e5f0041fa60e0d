// Stand-in for Microsoft.Data.ConnectionUI.VB.DataConnectionConfiguration, the class of the
// Data Connection Dialog's sample that remembers the chosen data source and provider in an XML
// file. The stand-in dialog has one source (a connection string), so there is nothing to load.
namespace Microsoft.Data.ConnectionUI.VB
{
    public class DataConnectionConfiguration
    {
        public DataConnectionConfiguration(string path) { }

        public void LoadConfiguration(DataConnectionDialog dialog) { }
    }
}
