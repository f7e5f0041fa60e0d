/*
 * Writes an HTML log file: the constructor derives the path with GetName, creates or overwrites
 * that file and writes the page head; the Add* methods then append messages, error blocks,
 * headers, rules or DataTable/DataRow dumps; Close writes the closing tags and releases the
 * writer. All writes go through one StreamWriter held from construction until Close, so Close must
 * come last. Every Add* call counts itself in MsgCount. PrevErrMsg lets consecutive
 * AddRowErrorMessage calls with the same error text share one error heading, and some other Add*
 * calls clear it. Failures are caught in each method and mostly shown in a message box rather than
 * thrown to the caller.
 */
using System;
using System.IO;
using System.Runtime.InteropServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Data;
using Utilities;

namespace LogUtilities
{
    /// <summary>Source of an error that the callers log through Utilities.ErrorLog.</summary>
    public enum FileResourceType
    {
        OtherResource
    }

    /// <summary>
    /// One instance owns one open log file from construction until Close; no method reopens it, so
    /// a new instance is needed for a new file.
    /// </summary>
    public class LogFile
    {
        /// <summary>
        /// Full path produced by GetName; null if GetName failed.
        /// </summary>
        public string Name;
        /// <summary>
        /// Incremented once per Add* call that gets past its first checks, including table and row
        /// dumps and AddLine; Close does not change it.
        /// </summary>
        public int MsgCount;
        /// <summary>
        /// True only when the file was created and the whole page head was written; when false, the
        /// writer is null, so later Add* calls throw inside their try blocks and are reported or
        /// swallowed rather than written.
        /// </summary>
        public bool FileOpenOk;

        private FileStream fs;
        private StreamWriter s;
        /// <summary>
        /// Last error text printed as a heading by AddRowErrorMessage; AddMessage, AddErrorMessage
        /// and AddHeader reset it to an empty string so the next row error prints its heading
        /// again.
        /// </summary>
        private string PrevErrMsg;

        public LogFile(string BaseFile, [Optional, DefaultParameterValue("")] string WrkPath)
        {
            try
            {
                this.Name = GetName(BaseFile, WrkPath);
                this.MsgCount = 0;
                // FileMode.Create truncates an existing log of the same name, so each instance
                // starts a fresh file.
                this.fs = new FileStream(this.Name, FileMode.Create, FileAccess.Write);
                this.s = new StreamWriter(this.fs);
                this.s.WriteLine("<HTML>");
                this.s.WriteLine("<head>");
                this.s.WriteLine("<meta http-equiv=\"Content-Type\" content=\"text/html; charset=windows-1252\">");
                this.s.WriteLine("</head>");
                this.s.WriteLine("<body style=\"color:blue;font-family:Verdana,Tahoma,Arial,Helvetica;font-size:8pt\"><br><br>");
                this.s.WriteLine("<H3>Log File</H3>");
                this.s.WriteLine("<br>");
                this.s.WriteLine("<br>");
                // Timestamp of when the log was opened, written as plain text between the line
                // breaks.
                this.s.WriteLine(DateAndTime.Now);
                this.s.WriteLine("<br>");
                this.s.WriteLine("<br>");
                this.s.WriteLine("<hr></hr>");
                // Set only after every header write succeeded; an exception at any earlier step
                // lands in the catch and leaves it false.
                this.FileOpenOk = true;
            }
            catch (Exception ex)
            {
                // If GetName returned null, the FileStream constructor throws on the null path and
                // the message shows an empty name.
                Interaction.MsgBox("Unable to open file: " + this.Name + "\r\n\r\n" + ex.ToString());
                this.FileOpenOk = false;
            }
        }

        public static string GetName(string BaseFile, [Optional, DefaultParameterValue("")] string WrkPath)
        {
            try
            {
                // InStr with CompareMethod.Text matches case-insensitively and returns a 1-based
                // position, so any BaseFile already containing "_Log" or "_log" anywhere is
                // returned unchanged, e.g. "Run_log.htm" stays as given.
                if (Microsoft.VisualBasic.Strings.InStr(BaseFile, "_Log", CompareMethod.Text) > 0)
                    return BaseFile;
                string basePath = Utilities.Strings.FindPath(BaseFile);
                // An empty or omitted WrkPath falls back to the Work folder under Config.DataPath.
                if (string.IsNullOrEmpty(WrkPath))
                    WrkPath = Path.Combine(Config.DataPath, "Work");
                // When FindPath yields just a backslash, the work folder is used instead, giving
                // WrkPath + "\" + name + "_Log.htm".
                if (basePath == "\\")
                    basePath = WrkPath;
                string baseName = Utilities.Strings.FindName(BaseFile);
                return basePath + "\\" + baseName + "_Log.htm";
            }
            catch (Exception ex)
            {
                Interaction.MsgBox(ex.ToString());
                // Null tells the constructor the name could not be built; its FileStream call then
                // fails and FileOpenOk becomes false.
                return null;
            }
        }

        public void AddMessage([Optional, DefaultParameterValue("")] string Msg0, [Optional, DefaultParameterValue("")] string Msg1, [Optional, DefaultParameterValue("")] string Msg2, [Optional, DefaultParameterValue("")] string Msg3, [Optional, DefaultParameterValue("")] string Msg4, [Optional, DefaultParameterValue("")] string Msg5, [Optional, DefaultParameterValue("")] string Msg6, [Optional, DefaultParameterValue("")] string Msg7, [Optional, DefaultParameterValue("")] string Msg8, [Optional, DefaultParameterValue("")] string Msg9, [Optional, DefaultParameterValue("")] string Msg10, [Optional, DefaultParameterValue("")] string Msg11, [Optional, DefaultParameterValue("")] string Msg12, [Optional, DefaultParameterValue("")] string Msg13, [Optional, DefaultParameterValue("")] string Msg14, [Optional, DefaultParameterValue("")] string Msg15)
        {
            try
            {
                this.MsgCount = this.MsgCount + 1;
                // Msg0 is always the start of the line even when empty; each later part is added
                // only if non-empty, joined by three spaces, so ("A", "", "B") gives "A   B" and
                // ("", "x") gives "   x".
                string line = Msg0;
                if (!string.IsNullOrEmpty(Msg1))
                    line = line + "   " + Msg1;
                if (!string.IsNullOrEmpty(Msg2))
                    line = line + "   " + Msg2;
                if (!string.IsNullOrEmpty(Msg3))
                    line = line + "   " + Msg3;
                if (!string.IsNullOrEmpty(Msg4))
                    line = line + "   " + Msg4;
                if (!string.IsNullOrEmpty(Msg5))
                    line = line + "   " + Msg5;
                if (!string.IsNullOrEmpty(Msg6))
                    line = line + "   " + Msg6;
                if (!string.IsNullOrEmpty(Msg7))
                    line = line + "   " + Msg7;
                if (!string.IsNullOrEmpty(Msg8))
                    line = line + "   " + Msg8;
                if (!string.IsNullOrEmpty(Msg9))
                    line = line + "   " + Msg9;
                if (!string.IsNullOrEmpty(Msg10))
                    line = line + "   " + Msg10;
                if (!string.IsNullOrEmpty(Msg11))
                    line = line + "   " + Msg11;
                if (!string.IsNullOrEmpty(Msg12))
                    line = line + "   " + Msg12;
                if (!string.IsNullOrEmpty(Msg13))
                    line = line + "   " + Msg13;
                if (!string.IsNullOrEmpty(Msg14))
                    line = line + "   " + Msg14;
                if (!string.IsNullOrEmpty(Msg15))
                    line = line + "   " + Msg15;
                // Runs before exml, so the text exml receives already has the change applied.
                Utilities.Strings.change(ref line, "\r\n", "<br>");
                this.s.WriteLine(Utilities.Strings.exml(line));
                this.s.WriteLine("<br>");
                this.PrevErrMsg = "";
            }
            catch (Exception ex)
            {
                Interaction.MsgBox(ex.ToString());
            }
        }

        public void AddErrorMessage([Optional, DefaultParameterValue("")] string Msg1)
        {
            try
            {
                // Empty or null text writes nothing and does not count as a message.
                if (string.IsNullOrEmpty(Msg1))
                    return;
                Utilities.Strings.change(ref Msg1, "\r\n", "<br>");
                this.MsgCount = this.MsgCount + 1;
                this.s.WriteLine("<p class=\"clsError\">");
                this.s.WriteLine(Utilities.Strings.exml(Msg1));
                this.s.WriteLine("</p>");
                this.PrevErrMsg = "";
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Writes the table with a leading index column: the header row starts with "-" and each
        /// data row starts with its zero-based row number.
        /// </summary>
        public void AddTableMessage(DataTable DTab)
        {
            try
            {
                this.MsgCount = this.MsgCount + 1;
                this.s.WriteLine("<table border=0 bordercolor=blue cellspacing=0 style=\"color:blue;font-family:Verdana,Tahoma,Arial,Helvetica;font-size:8pt\">");
                this.s.WriteLine(" <tr>");
                this.s.WriteLine("  <td>-</td>");
                string s;
                object Index;
                int I;
                Index = DTab.Columns.Count - 1;
                for (I = 0; I <= Conversions.ToInteger(Index); I++)
                {
                    // The header text for a column comes from nz applied to its Caption and
                    // ColumnName.
                    s = Conversions.ToString(Utilities.Strings.nz(DTab.Columns[I].Caption, DTab.Columns[I].ColumnName));
                    this.s.WriteLine("  <td>" + Utilities.Strings.nz(Utilities.Strings.exml(s), "-") + "</td>");
                }
                this.s.WriteLine(" </tr>");
                // With no rows this is -1 and the loop body never runs, leaving only the header
                // row.
                Index = DTab.Rows.Count - 1;
                int r;
                for (r = 0; r <= System.Convert.ToInt32(Index); r++)
                {
                    this.s.WriteLine(" <tr>");
                    this.s.WriteLine("  <td>" + r + "</td>");
                    Index = DTab.Columns.Count - 1;
                    for (I = 0; I <= Conversions.ToInteger(Index); I++)
                    {
                        s = Utilities.Strings.nz(DTab.Rows[r][I], "").ToString();
                        this.s.WriteLine("  <td>" + Utilities.Strings.nz(Utilities.Strings.exml(s), "-") + "</td>");
                    }
                    this.s.WriteLine(" </tr>");
                }
                this.s.WriteLine("</table>");
                this.s.WriteLine("<br>");
            }
            catch (Exception ex)
            {
                Interaction.MsgBox(ex.ToString());
            }
        }

        /// <summary>
        /// Header supplies the column titles and needs at least as many entries as DTab has
        /// columns; a shorter array throws part-way, and the partial table already written stays in
        /// the file. No row-number column is written here.
        /// </summary>
        public void AddTableMessage(DataTable DTab, string[] Header)
        {
            try
            {
                this.MsgCount = this.MsgCount + 1;
                this.s.WriteLine("<table border=0 bordercolor=blue cellspacing=0 style=\"color:blue;font-family:Verdana,Tahoma,Arial,Helvetica;font-size:8pt\">");
                this.s.WriteLine(" <tr>");
                string s;
                int R;
                int I;
                object Index;
                int l;
                for (l = 0; l <= DTab.Columns.Count - 1; l++)
                    this.s.WriteLine("  <td>" + Utilities.Strings.nz(Utilities.Strings.exml(Header[l]), "-") + "</td>");
                this.s.WriteLine(" </tr>");
                Index = DTab.Rows.Count - 1;
                for (R = 0; R <= Conversions.ToInteger(Index); R++)
                {
                    this.s.WriteLine(" <tr>");
                    Index = DTab.Columns.Count - 1;
                    for (I = 0; I <= Conversions.ToInteger(Index); I++)
                    {
                        s = Conversions.ToString(Utilities.Strings.nz(DTab.Rows[R][I], ""));
                        this.s.WriteLine("  <td>" + Utilities.Strings.nz(Utilities.Strings.exml(s), "-") + "</td>");
                    }
                    this.s.WriteLine(" </tr>");
                    Index = DTab.Rows.Count - 1;
                }
                this.s.WriteLine("</table>");
                this.s.WriteLine("<br>");
            }
            catch (Exception ex)
            {
                Interaction.MsgBox(ex.ToString());
            }
        }

        /// <summary>
        /// Writes Msg followed by at most min(column count, nColumns, 10) column values,
        /// tab-separated; e.g. 15 columns with nColumns 12 gives 10, and nColumns of 0 or less
        /// writes Msg alone.
        /// </summary>
        public void AddRowMessage(string Msg, DataRow DRow, int nColumns)
        {
            try
            {
                this.MsgCount = this.MsgCount + 1;
                string line = Msg;
                int I;
                int nCol;
                DataTable T = DRow.Table;
                nCol = T.Columns.Count;
                if (nCol > nColumns)
                    nCol = nColumns;
                if (nCol > 10)
                    nCol = 10;
                int loopTo = nCol - 1;
                for (I = 0; I <= loopTo; I++)
                {
                    // The tab is added before the Guid check, so a skipped Guid column still
                    // leaves its separator in the line.
                    if (!string.IsNullOrEmpty(line))
                        line += "\t";
                    if (T.Columns[I].DataType == typeof(System.Guid))
                        continue;
                    // Mid with start 1 and length 40 keeps at most the first 40 characters of each
                    // value.
                    line = line + Microsoft.VisualBasic.Strings.Mid(Conversions.ToString(Utilities.Strings.nz(DRow[I].ToString(), "null")), 1, 40);
                }
                this.s.WriteLine(Utilities.Strings.exml(line));
                this.s.WriteLine("<br>");
            }
            catch (Exception ex)
            {
                Interaction.MsgBox(ex.ToString());
            }
        }

        /// <summary>
        /// Rows sharing the same error text, compared case-insensitively, are grouped under one
        /// rule and error heading; only a different non-empty ErrMsg starts a new heading.
        /// </summary>
        public void AddRowErrorMessage(string ErrMsg, DataRow DRow, int nColumns)
        {
            try
            {
                this.MsgCount = this.MsgCount + 1;
                // Non-short-circuit & evaluates both sides; the heading is printed only when the
                // text changed and ErrMsg is non-empty.
                if (string.Compare(this.PrevErrMsg ?? "", ErrMsg ?? "", true) != 0 & !string.IsNullOrEmpty(ErrMsg))
                {
                    this.s.WriteLine("<br>");
                    this.s.WriteLine("<hr></hr>");
                    this.s.WriteLine(Utilities.Strings.exml(ErrMsg));
                    this.s.WriteLine("<br>");
                    this.PrevErrMsg = ErrMsg;
                }
                string line = "";
                int I;
                int nCol;
                DataTable T = DRow.Table;
                nCol = T.Columns.Count;
                if (nCol > nColumns)
                    nCol = nColumns;
                if (nCol > 10)
                    nCol = 10;
                // Unlike AddRowMessage, this loops over every column and chooses per column
                // whether to print its value.
                int loopTo = T.Columns.Count - 1;
                for (I = 0; I <= loopTo; I++)
                {
                    if (line != "")
                        line += "\t";
                    // Values are printed for the first nCol columns and for any column whose name
                    // starts with "FRef" in any case; other columns add only a tab, e.g. columns
                    // A, B, C, FRefX with nColumns 2 give "a\tb\t\tx".
                    if (I < nCol || string.Compare(Microsoft.VisualBasic.Strings.Mid(T.Columns[I].ColumnName, 1, 4), "FRef", true) == 0)
                        line = line + Microsoft.VisualBasic.Strings.Mid(Conversions.ToString(Utilities.Strings.nz(DRow[I].ToString(), "null")), 1, 40);
                }
                this.s.WriteLine(Utilities.Strings.exml(line));
                this.s.WriteLine("<br>");
            }
            catch (Exception ex)
            {
                Interaction.MsgBox(ex.ToString());
            }
        }

        /// <summary>
        /// HStyle is written unprocessed as both the opening and closing tag name, while Msg goes
        /// through exml.
        /// </summary>
        public void AddHeader(string Msg, [Optional, DefaultParameterValue("H4")] string HStyle)
        {
            try
            {
                this.MsgCount = this.MsgCount + 1;
                this.s.WriteLine("<" + HStyle + ">" + Utilities.Strings.exml(Msg) + "</" + HStyle + ">");
                this.PrevErrMsg = "";
            }
            catch (Exception ex)
            {
                Interaction.MsgBox(ex.ToString());
            }
        }

        /// <summary>
        /// Writes the same break plus horizontal rule used as a separator elsewhere in the log.
        /// </summary>
        public void AddLine()
        {
            try
            {
                this.MsgCount = this.MsgCount + 1;
                this.s.WriteLine("<br>");
                this.s.WriteLine("<hr></hr>");
            }
            catch (Exception ex)
            {
                Interaction.MsgBox(ex.ToString());
            }
        }

        /// <summary>
        /// Must be the final call: it writes the closing tags, and closing the StreamWriter flushes
        /// its buffer and closes the underlying FileStream. A second call, or any Add* call after
        /// it, hits the null writer and is caught.
        /// </summary>
        public void Close()
        {
            try
            {
                this.s.WriteLine("<hr></hr>");
                this.s.WriteLine("</body>");
                this.s.WriteLine("</HTML>");
                this.s.Close();
                // Clearing the reference makes any later use fail inside the try blocks.
                this.s = null;
            }
            catch (Exception ex)
            {
                Interaction.MsgBox(ex.ToString());
            }
        }
    }
}
