using Microsoft.VisualBasic;
using System;

namespace DbfFile
{
    public partial class clsDbfFile
    {
        // Adds a field after the last one (slots 1 to 127). The type must be C, N, L or D; a
        // width of 0 grows in AddRecord like any other.
        public bool AddField(string sName, string sType, int lLength, int lDecimals)
        {
            if (mFieldCount >= 127)
            {
                return false;
            }
            mFieldCount = checked(mFieldCount + 1);
            muField[mFieldCount].FieldType = " ";
            this[mFieldCount] = sName;
            set_FieldType(mFieldCount, sType);
            if (muField[mFieldCount].FieldType != sType)
            {
                mFieldCount = checked(mFieldCount - 1);
                return false;
            }
            muField[mFieldCount].FieldLength = checked((byte)lLength);
            muField[mFieldCount].DecimalCount = checked((byte)lDecimals);
            return true;
        }

        // HeaderOnly and GetData: reads the header and the field descriptors of the file. GetData
        // keeps the file open at the first record, where GetValue reads the rows in turn.
        private void ReadHeader()
        {
            chnDbf = checked((short)FileSystem.FreeFile());
            FileSystem.FileOpen(chnDbf, msFileName, OpenMode.Binary, OpenAccess.Read);
            ValueType header = muHeader;
            FileSystem.FileGet(chnDbf, ref header, 1L);
            muHeader = (udtHeader)header;
            // The 32-byte descriptors follow the 32-byte header; byte 13 closes the list.
            long pos = 33;
            byte b = 0;
            FileSystem.FileGet(chnDbf, ref b, pos);
            while (b != 13 && mFieldCount < 127)
            {
                mFieldCount = checked(mFieldCount + 1);
                ValueType field = muField[mFieldCount];
                FileSystem.FileGet(chnDbf, ref field, pos);
                muField[mFieldCount] = (udtField)field;
                pos = checked(pos + 32);
                FileSystem.FileGet(chnDbf, ref b, pos);
            }
            if (meOpenMode == eOpenMode.GetData)
            {
                msData = new string[checked(muHeader.RecCount + 1)];
                nData = "0";
                FileSystem.Seek(chnDbf, checked(muHeader.HeaderLen + 1));
            }
            else
            {
                FileSystem.FileClose(chnDbf);
            }
        }
    }
}
