/*
 * Builds dBASE-style table files in two passes and reads rows from existing ones. In AsNew mode,
 * Init deletes the target and opens a tab-separated temporary file. HeaderLine then defines the
 * columns. AddRecord appends each row to the temporary file and widens each column's length to fit
 * the longest value seen. WriteToFile then writes the header, the field descriptors and
 * fixed-width rows into the target and deletes the temporary file. In other modes, Init calls
 * ReadHeader, and GetValue reads records forward from the open file into a row cache. Fields are
 * 1-based throughout, and index 0 of every array is unused.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Diagnostics;
using System.IO;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace DbfFile
{
    [ProgId("clsDbfFile_NET.clsDbfFile")]
    public partial class clsDbfFile
    {
        /// <summary>
        /// Init compares only against AsNew: that value creates a file, and every other value takes
        /// the ReadHeader path.
        /// </summary>
        public enum eOpenMode
        {
            HeaderOnly,
            AsNew,
            GetData,
            // The name GISUtilities2 creates its files with.
            eOpenReadWrite = AsNew
        }
        /// <summary>
        /// Written as the first block of the file by WriteToFile; its fields add up to
        /// 1+1+1+1+4+2+2+20 = 32 bytes, the 32 used in HeaderLen.
        /// </summary>
        private struct udtHeader
        {
            /// <summary>
            /// WriteToFile sets this to 3.
            /// </summary>
            public byte VersionNumber;

            /// <summary>
            /// Stored by the LastUpdated setter as the year minus 1900.
            /// </summary>
            public byte Year;

            public byte Month;

            public byte Day;

            /// <summary>
            /// Counts rows added through AddRecord; HeaderLine refuses column changes while it is
            /// nonzero.
            /// </summary>
            public int RecCount;

            /// <summary>
            /// Byte length of header, descriptors and terminator byte, which is also where the
            /// first record starts.
            /// </summary>
            public short HeaderLen;

            /// <summary>
            /// Record length: one flag character plus the sum of the field lengths.
            /// </summary>
            public short RecLen;

            /// <summary>
            /// The upper bound is 19, so Initialize allocates 20 bytes.
            /// </summary>
            [VBFixedArray(19)]
            public byte[] Reserved;

            /// <summary>
            /// Must run before the header is written so the reserved block has its full 20 bytes.
            /// </summary>
            public void Initialize() 
            {
                Reserved = new byte[20];
            }
        }
        /// <summary>
        /// One 32-byte column descriptor (11+1+4+1+1+14), matching the 32 bytes per field used in
        /// HeaderLen.
        /// </summary>
        private struct udtField
        {
            [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 11)]
            [VBFixedString(11)]
            public string FieldName;

            [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 1)]
            [VBFixedString(1)]
            public string FieldType;

            [VBFixedArray(3)]
            public byte[] Reserved1;

            /// <summary>
            /// Starts at 1 from the HeaderLine setter and only grows in AddRecord, capped at 254.
            /// </summary>
            public byte FieldLength;

            public byte DecimalCount;

            [VBFixedArray(13)]
            public byte[] Reserved2;

            /// <summary>
            /// Pads the name and type with spaces to their fixed widths and allocates the reserved
            /// blocks.
            /// </summary>
            public void Initialize() 
            {
                Reserved1 = new byte[4];
                Reserved2 = new byte[14];
                FieldName = Strings.StrDup(11, ' ');
                FieldType = Strings.StrDup(1, ' ');
            }
        }
        private eOpenMode meOpenMode;

        private udtHeader muHeader;

        /// <summary>
        /// Holds 128 slots from the constructor, so columns 1 to 127 are usable.
        /// </summary>
        private udtField[] muField;

        private int[] mlFieldLength;

        /// <summary>
        /// The number of columns; set by the HeaderLine setter from the number of tabs in its
        /// value.
        /// </summary>
        private int mFieldCount;

        private string msFileName;

        /// <summary>
        /// Header terminator byte written after the last field descriptor; set in
        /// Class_Initialize_Renamed.
        /// </summary>
        private byte b13;

        /// <summary>
        /// End-of-file marker written after the last record.
        /// </summary>
        private byte b26;

        /// <summary>
        /// Raw fixed-width records already read, indexed by row number from 1.
        /// </summary>
        private string[] msData;

        /// <summary>
        /// How many records GetValue has read so far, kept as a numeric string.
        /// </summary>
        private string nData;

        /// <summary>
        /// 1-based character position of each field inside a raw record; position 1 is the flag
        /// byte, so field 1 starts at 2.
        /// </summary>
        private int[] idxFieldStart;

        /// <summary>
        /// VB file number: first the temporary text file in AsNew mode, then the target file in
        /// WriteToFile.
        /// </summary>
        private short chnDbf;
        /// <summary>
        /// Depends on the constructor having allocated muField. The returned string is never
        /// assigned.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining | MethodImplOptions.NoOptimization)]
        public string Init(string sFileName, eOpenMode Mode = eOpenMode.HeaderOnly)
        {
            msFileName = sFileName;
            meOpenMode = Mode;
            muHeader.Initialize();
            string result = default(string);
            // Starts at 1 because slot 0 is never used as a column.
            int fieldIdx = 1;
            do
            {
                muField[fieldIdx].Initialize();
                fieldIdx = checked(fieldIdx + 1);
            }
            while (fieldIdx <= 127);
            
            eOpenMode mode = meOpenMode;
            if (mode == eOpenMode.AsNew)
            {
                // AsNew deletes any existing target and temporary file, then opens the temporary
                // file for rows; the other modes read the existing file's header.
                if (Operators.CompareString(FileSystem.Dir(msFileName), "", TextCompare: false) != 0)
                {
                    FileSystem.Kill(msFileName);
                }
                if (Operators.CompareString(FileSystem.Dir(TmpFileName()), "", TextCompare: false) != 0)
                {
                    FileSystem.Kill(TmpFileName());
                }
                // FreeFile gives the next unused VB file number.
                chnDbf = checked((short)FileSystem.FreeFile());
                FileSystem.FileOpen(chnDbf, TmpFileName(), OpenMode.Output, OpenAccess.Write);
            }
            else
            {
                ReadHeader();
            }
            return result;
        }

        /// <summary>
        /// sArray must have an upper bound equal to FieldCount, with values in 1..FieldCount.
        /// Element 0 is still joined into the line, but WriteToFile replaces it with the flag
        /// character. Returns false on a count mismatch, and also after any exception, which it
        /// reports in a message box.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining | MethodImplOptions.NoOptimization)]
        public bool AddRecord(ref string[] sArray)
        {
            try
            {
                if (Information.UBound(sArray) == mFieldCount)
                {
                    int lastField = mFieldCount;
                    for (int i = 1; i <= lastField; i = checked(i + 1))
                    {
                        // Line breaks would split one row into two lines when WriteToFile reads
                        // the temporary file back.
                        sArray[i] = Strings.Replace(sArray[i], "\r\n", " ");
                        if ((int)muField[i].FieldLength < Strings.Len(sArray[i]))
                        {
                            // Capping at 254 keeps the new length within a byte, so the checked
                            // cast below does not overflow.
                            if (Strings.Len(sArray[i]) > 254)
                            {
                                sArray[i] = Strings.Left(sArray[i], 254);
                            }
                            muField[i].FieldLength = checked((byte)Strings.Len(sArray[i]));
                        }
                    }
                    // Example: two fields {"", "AB", "XYZ"} become the line "\tAB\tXYZ".
                    FileSystem.PrintLine(chnDbf, Strings.Join(sArray, "\t"));
                    muHeader.RecCount = checked(muHeader.RecCount + 1);
                    return true;
                }
                return false;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Exception error = ex;
                MessageBox.Show("DbfFile: AddRecord: " + error.ToString());
                bool result = false;
                ProjectData.ClearProjectError();
                return result;
            }
        }

        /// <summary>
        /// Returns 0 for a column outside 1..FieldCount.
        /// </summary>
        public int FieldLength(int idx)
        {
            int result = 0;
            if (idx > 0 & idx <= mFieldCount)
            {
                result = muField[idx].FieldLength;
            }
            return result;
        }

        [IndexerName("FieldName")]
        public string this[int idx]
        {
            get
            {
                string result = null;
                // An index out of range yields null.
                if (idx > 0 & idx <= mFieldCount)
                {
                    ref udtField field = ref muField[idx];
                    // InStr is 1-based and returns 0 when there is no NUL. For example, "ABC"
                    // followed by NULs gives 4, so "ABC" is returned.
                    int nullPos = Strings.InStr(field.FieldName, "\0");
                    if (nullPos > 1)
                    {
                        result = Strings.Left(field.FieldName, checked(nullPos - 1));
                    }
                    else
                    {
                        // No NUL, or a NUL in the first position, falls back to the first 10
                        // characters.
                        result = Strings.Left(field.FieldName, 10);
                    }
                }
                return result;
            }
            set
            {
                if (idx > 0 & idx <= mFieldCount)
                {
                    ref udtField field = ref muField[idx];
                    // Trailing NULs make the getter cut exactly at the end of the new name.
                    field.FieldName = value + new string('\0', Strings.Len(field.FieldName));
                }
            }
        }

        public string get_FieldType(int idx)
        {
            string result = null;
            if (idx > 0 & idx <= mFieldCount)
            {
                udtField udtField = muField[idx];
                result = udtField.FieldType;
            }
            return result;
        }
        /// <summary>
        /// Only C, N, L and D are accepted; any other value, or an index out of range, leaves the
        /// type unchanged.
        /// </summary>
        public void set_FieldType(int idx, string Value)
        {
            if (idx > 0 & idx <= mFieldCount)
            {
                ref udtField field = ref muField[idx];

                switch (Value)
                {
                    case "C":
                    case "N":
                    case "L":
                    case "D":
                        field.FieldType = Value;
                        break;
                }
            }
        }
        public string LastUpdated
        {
            get
            {
                // Builds the result from the raw header bytes: a four-digit year field, then
                // two-digit month and day.
                return Strings.Format(muHeader.Year, "0000") + Strings.Format(muHeader.Month, "00") + Strings.Format(muHeader.Day, "00");
            }
            set
            {
                // A non-numeric value that parses as a date is first turned into yyyyMMdd;
                // anything else that is not numeric is ignored.
                if (!Versioned.IsNumeric(value))
                {
                    if (Information.IsDate(value))
                    {
                        value = Strings.Format(Conversions.ToDate(value), "yyyyMMdd");
                    }
                }
                if (Versioned.IsNumeric(value))
                {
                    // Example: 20240315 gives year 2024, then a remainder of 315, which splits
                    // into month 3 and day 15.
                    int year = Conversions.ToInteger(value);
                    int month = year;
                    year = checked((int)Math.Round(year / 10000.0));
                    month = checked(month - (year * 10000));
                    int day = month;
                    month = checked((int)Math.Round(month / 100.0));
                    day = checked(day - (month * 100));
                    // The checked cast throws OverflowException for years before 1900 or after
                    // 2155.
                    muHeader.Year = checked((byte)(year - 1900));
                    muHeader.Month = checked((byte)month);
                    muHeader.Day = checked((byte)day);
                }
            }
        }

        public string HeaderLine
        {
            get
            {
                // Element 0 stays null, so the joined result starts with a tab, and names include
                // any stored padding.
                var nField = new string[checked(mFieldCount + 1)];
                int lastField = mFieldCount;
                for (int i = 1; i <= lastField; i = checked(i + 1))
                {
                    nField[i] = muField[i].FieldName;
                }
                return Strings.Join(nField, "\t");
            }
            set
            {
                // Once rows exist, changing columns would break the rows already in the temporary
                // file, so it shows a message and returns.
                if (muHeader.RecCount != 0)
                {
                    Interaction.MsgBox("Ikke rette i Kolonner når der er data i filen!!");
                    return;
                }
                // Element 0 is skipped, so the value must start with a tab. For example,
                // "\tID\tNAME" gives two fields, ID and NAME.
                string[] names = Strings.Split(value, "\t");
                mFieldCount = Information.UBound(names);
                int lastField = mFieldCount;
                for (int i = 1; i <= lastField; i = checked(i + 1))
                {
                    ref udtField udtField = ref muField[i];
                    udtField.FieldName = Strings.UCase(names[i]);
                    udtField.FieldType = "C";
                    // A length of 1 is only a starting point; AddRecord widens it to fit the data.
                    udtField.FieldLength = 1;
                }
            }
        }

        /// <summary>
        /// Builds a tab-joined row with an empty leading element, the same shape AddRecord writes.
        /// A row outside 1..RecCount gives empty values.
        /// </summary>
        public string get_DataLine(int idx)
        {
            var mArray = new string[checked(mFieldCount + 1)];
            int lastField = mFieldCount;
            for (int i = 1; i <= lastField; i = checked(i + 1))
            {
                mArray[i] = GetValue(ref idx, ref i);
            }
            return Strings.Join(mArray, "\t");
        }

        /// <summary>
        /// Rows must arrive in order: the debug assertion expects row idx to become the new record
        /// count.
        /// </summary>
        public void set_DataLine(int idx, string Value)
        {
            string[] mArray = Strings.Split(Value, "\t");
            AddRecord(ref mArray);
            Debug.Assert(muHeader.RecCount == idx);
        }

        public int FieldCount()
        {
            return mFieldCount;
        }

        public int RecCount()
        {
            return muHeader.RecCount;
        }

        [MethodImpl(MethodImplOptions.NoInlining | MethodImplOptions.NoOptimization)]
        public int WriteToFile()
        {
            int result = default(int);
            try
            {
                // Closing the temporary file flushes it before it is read back; any error is
                // ignored.
                FileSystem.FileClose(chnDbf);
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
            // Reads the temporary file back with the system default ANSI encoding.
            var streamReader = new StreamReader(TmpFileName(), System.Text.Encoding.Default);
            chnDbf = checked((short)FileSystem.FreeFile());
            FileSystem.FileOpen(chnDbf, msFileName, OpenMode.Binary, OpenAccess.Write);
            // Passes through the date branch of the LastUpdated setter.
            LastUpdated = Conversions.ToString(DateAndTime.Now);
            muHeader.VersionNumber = 3;
            // Example: 2 fields give 32 + 64 + 1 = 97.
            muHeader.HeaderLen = checked((short)(32 + FieldCount() * 32 + 1));
            // Starts at 1 for the flag character at the front of each record.
            muHeader.RecLen = 1;
            var blanks = new string[checked(FieldCount() + 1)];
            blanks[0] = " ";
            int lastField = FieldCount();
            for (int i = 1; i <= lastField; i = checked(i + 1))
            {
                // A column that never received data is given length 1, so it still takes up space
                // in every record.
                if (muField[i].FieldLength == 0)
                {
                    muField[i].FieldLength = 1;
                }
                blanks[i] = new string(' ', (int)muField[i].FieldLength);
                // Example: lengths 3 and 5 give RecLen 9.
                muHeader.RecLen = checked((short)unchecked(muHeader.RecLen + (int)muField[i].FieldLength));
            }
            FileSystem.FilePut(chnDbf, muHeader);
            int fieldCount = FieldCount();
            for (int i = 1; i <= fieldCount; i = checked(i + 1))
            {
                FileSystem.FilePut(chnDbf, muField[i]);
            }
            // Terminates the descriptor block; records follow immediately after it.
            FileSystem.FilePut(chnDbf, b13);
            int recCount = muHeader.RecCount;
            string input = streamReader.ReadLine();
            while (input != null)
            {
                // Counts down from RecCount; the assertion after the loop expects exactly RecCount
                // lines.
                recCount = checked(recCount - 1);
                string[] fields = Strings.Split(input, "\t");
                // The flag character " " replaces the element-0 placeholder that AddRecord wrote.
                fields[0] = " ";
                // Resizes the array to FieldCount + 1 entries, dropping extra columns or adding
                // null ones.
                fields = (string[])Utils.CopyArray(fields, new string[checked(FieldCount() + 1)]);
                int lastIdx = Information.UBound(fields);
                for (int i = 1; i <= lastIdx; i = checked(i + 1))
                {
                    // Pads with spaces and then cuts, so every field is exactly FieldLength
                    // characters wide.
                    fields[i] = Strings.Left(fields[i] + blanks[i], (int)muField[i].FieldLength);
                }
                string str = Strings.Join(fields, "");
                Debug.Assert(Strings.Len(str) == muHeader.RecLen);
                FileSystem.FilePut(chnDbf, str, -1L, false);
                input = streamReader.ReadLine();
            }
            FileSystem.FilePut(chnDbf, b26);
            FileSystem.FileClose(chnDbf);
            streamReader?.Close();
            if (Operators.CompareString(FileSystem.Dir(TmpFileName()), "", TextCompare: false) != 0)
            {
                FileSystem.Kill(TmpFileName());
            }
            Debug.Assert(recCount == 0);
            var fileInfo = new FileInfo(msFileName);
            // Example: 97 + 10 × 9 + 1 = 188 bytes, where the final 1 is the end marker.
            bool condition = fileInfo.Length == checked(muHeader.HeaderLen + muHeader.RecCount * muHeader.RecLen + 1);
            Debug.Assert(condition, "Dbf-filens længde passer ikke med de enkelte dele.");
            return result;
        }

        private void Class_Initialize_Renamed()
        {
            b13 = 13;
            b26 = 26;
        }

        /// <summary>
        /// Arrays of 128 give columns 1 to 127. This must run before Init, which initializes those
        /// slots.
        /// </summary>
        public clsDbfFile()
        {
            muField = new udtField[128];
            mlFieldLength = new int[128];
            idxFieldStart = new int[128];
            Class_Initialize_Renamed();
        }

        /// <summary>
        /// The temporary file sits next to the target, named after it with a suffix.
        /// </summary>
        private string TmpFileName()
        {
            return msFileName + "_TmpTab";
        }

        public string FileName()
        {
            return msFileName;
        }

        /// <summary>
        /// Field start positions are computed once, on the first call. For example, lengths 3 and 5
        /// give starts 2 and 5. Rows are read forward from the current position of chnDbf and
        /// cached, so a later call for an earlier row costs no read. ColIdx -1 returns the whole
        /// raw record, flag included; any other column outside 1..FieldCount gives null.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining | MethodImplOptions.NoOptimization)]
        public string GetValue(ref int RowIdx, ref int ColIdx)
        {
            string result = default(string);
            if (idxFieldStart[1] == 0)
            {
                idxFieldStart[1] = 2;
                int lastIdx = checked(FieldCount() - 1);
                for (int i = 1; i <= lastIdx; i = checked(i + 1))
                {
                    idxFieldStart[checked(i + 1)] = checked(idxFieldStart[i] + muField[i].FieldLength);
                }
            }
            if (RowIdx > 0 & RowIdx <= muHeader.RecCount)
            {
                while (Conversions.ToDouble(nData) < RowIdx)
                {
                    nData = Conversions.ToString(Conversions.ToDouble(nData) + 1.0);
                    // The buffer is preset to RecLen spaces so that each FileGet takes one whole
                    // record.
                    msData[Conversions.ToInteger(nData)] = new string(' ', muHeader.RecLen);
                    FileSystem.FileGet(chnDbf, ref msData[Conversions.ToInteger(nData)], -1L, false);
                }
                if (ColIdx >= 1 & ColIdx <= FieldCount())
                {
                    result = Strings.Mid(msData[RowIdx], idxFieldStart[ColIdx], (int)muField[ColIdx].FieldLength);
                }
                else if (ColIdx == -1)
                {
                    result = msData[RowIdx];
                }
            }
            return result;
        }

        /// <summary>
        /// Returns a new instance in AsNew mode with the same columns passed to AddField, using
        /// decimals 0. No rows are copied.
        /// </summary>
        public clsDbfFile EmptyClone(string CloneFileName)
        {
            var dbfFile = new clsDbfFile();
            dbfFile.Init(CloneFileName, eOpenMode.AsNew);
            int lastField = mFieldCount;
            for (int i = 1; i <= lastField; i = checked(i + 1))
            {
                ref var reference = ref muField[i];
                dbfFile.AddField(reference.FieldName, reference.FieldType, reference.FieldLength, 0);
            }
            return dbfFile;
        }

        /// <summary>
        /// Splits a raw fixed-width record, in the shape GetValue returns for ColIdx -1, into
        /// fields at the stored start positions and adds them. Returns -1 on success and 0 on
        /// failure.
        /// </summary>
        public int AddRawRecord(string sRec)
        {
            if (idxFieldStart[1] == 0)
            {
                idxFieldStart[1] = 2;
                int lastIdx = checked(FieldCount() - 1);
                for (int i = 1; i <= lastIdx; i = checked(i + 1))
                {
                    idxFieldStart[checked(i + 1)] = checked(idxFieldStart[i] + muField[i].FieldLength);
                }
            }
            var values = new string[checked(mFieldCount + 1)];
            int lastField = mFieldCount;
            for (int i = 1; i <= lastField; i = checked(i + 1))
            {
                values[i] = Strings.Mid(sRec, idxFieldStart[i], (int)muField[i].FieldLength);
            }
            return -(AddRecord(ref values) ? 1 : 0);
        }

        /// <summary>
        /// Closes the channel and deletes any temporary file, ignoring errors; it always returns
        /// null.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining | MethodImplOptions.NoOptimization)]
        public object Dispose()
        {
            object result = null;
            try
            {
                FileSystem.FileClose(chnDbf);
                if (Operators.CompareString(FileSystem.Dir(TmpFileName()), "", TextCompare: false) != 0)
                {
                    FileSystem.Kill(TmpFileName());
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
            return result;
        }
    }
}
