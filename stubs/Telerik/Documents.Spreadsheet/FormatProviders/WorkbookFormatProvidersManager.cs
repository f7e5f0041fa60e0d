// Stands in for Telerik.Windows.Documents.Spreadsheet.FormatProviders.IWorkbookFormatProvider and
// WorkbookFormatProvidersManager: the registry of workbook readers and writers, looked up by name.
using System;
using System.Collections.Generic;
using System.IO;
using Telerik.Windows.Documents.Spreadsheet.Model;

namespace Telerik.Windows.Documents.Spreadsheet.FormatProviders
{
    public interface IWorkbookFormatProvider
    {
        string Name { get; }

        Workbook Import(Stream input);

        void Export(Workbook workbook, Stream output);
    }

    public static class WorkbookFormatProvidersManager
    {
        private static readonly List<IWorkbookFormatProvider> Providers = new List<IWorkbookFormatProvider>();

        // A provider registered again replaces the one of the same name.
        public static void RegisterFormatProvider(IWorkbookFormatProvider provider)
        {
            lock (Providers)
            {
                Providers.RemoveAll(p => p.Name == provider.Name);
                Providers.Add(provider);
            }
        }

        public static IWorkbookFormatProvider GetProviderByName(string providerName)
        {
            lock (Providers)
            {
                return Providers.Find(p => string.Equals(p.Name, providerName, StringComparison.Ordinal));
            }
        }
    }
}
