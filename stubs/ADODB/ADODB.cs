// Stand-in for ADODB (Microsoft ActiveX Data Objects, a COM library for Windows, not to be had
// here). Only the members the callers use. No OLE DB provider exists here (Jet/ACE for Access
// are Windows-only), so opening a connection fails as ADO does when its provider is not
// installed, and the callers' own error paths run.
using System;
using System.Runtime.InteropServices;

namespace ADODB
{
    public enum ObjectStateEnum { adStateClosed = 0, adStateOpen = 1, adStateConnecting = 2, adStateExecuting = 4, adStateFetching = 8 }

    public enum CommandTypeEnum { adCmdUnspecified = -1, adCmdText = 1, adCmdTable = 2, adCmdStoredProc = 4, adCmdUnknown = 8, adCmdFile = 256, adCmdTableDirect = 512 }

    public class Connection
    {
        /// <summary>ADO error 3706 (adErrProviderNotFound).</summary>
        internal static COMException ProviderNotFound() =>
            new COMException("Provider cannot be found. It may not be properly installed.", unchecked((int)0x800A0E7A));

        public string ConnectionString { get; set; } = "";

        public int State { get; private set; } = (int)ObjectStateEnum.adStateClosed;

        public void Open(string ConnectionString = "", string UserID = "", string Password = "", int Options = -1)
        {
            if (!string.IsNullOrEmpty(ConnectionString)) this.ConnectionString = ConnectionString;
            throw ProviderNotFound();
        }

        public void Close()
        {
            // ADO error 3704 (adErrObjectClosed): closing a connection that is not open.
            if (State == (int)ObjectStateEnum.adStateClosed)
                throw new COMException("Operation is not allowed when the object is closed.", unchecked((int)0x800A0E78));
            State = (int)ObjectStateEnum.adStateClosed;
        }
    }

    public class Command
    {
        public object ActiveConnection { get; set; }
        public string CommandText { get; set; } = "";
        public CommandTypeEnum CommandType { get; set; } = CommandTypeEnum.adCmdText;
    }
}
