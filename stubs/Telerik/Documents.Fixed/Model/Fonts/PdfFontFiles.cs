// Part of the Telerik fixed-document stand-in: finds the font files that PDFsharp embeds. On Windows
// PDFsharp reads the installed fonts itself; elsewhere fontconfig (fc-match) names the TrueType file
// that best fits a family, weight and slant, as it would for any other program on the machine.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using PdfSharp.Fonts;

namespace Telerik.Windows.Documents.Fixed.Model.Fonts
{
    internal sealed class PdfFontFiles : IFontResolver
    {
        private static readonly object Gate = new object();
        private static readonly Dictionary<string, string> Files = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        private static bool installed;

        private static bool OnWindows => Environment.OSVersion.Platform == PlatformID.Win32NT;

        internal static void Install()
        {
            lock (Gate)
            {
                if (installed)
                {
                    return;
                }
                if (OnWindows)
                {
                    GlobalFontSettings.UseWindowsFontsUnderWindows = true;
                }
                else if (GlobalFontSettings.FontResolver == null)
                {
                    GlobalFontSettings.FontResolver = new PdfFontFiles();
                }
                installed = true;
            }
        }

        internal static bool CanResolve(string familyName, bool bold, bool italic)
        {
            return OnWindows || FindFile(familyName, bold, italic) != null;
        }

        public FontResolverInfo ResolveTypeface(string familyName, bool bold, bool italic)
        {
            var file = FindFile(familyName, bold, italic);
            return file == null ? null : new FontResolverInfo(file);
        }

        public byte[] GetFont(string faceName) => File.ReadAllBytes(faceName);

        private static string FindFile(string familyName, bool bold, bool italic)
        {
            var pattern = familyName.Replace(":", " ").Replace("-", " ")
                + (bold ? ":weight=bold" : "")
                + (italic ? ":slant=italic" : "")
                + ":fontformat=TrueType";
            lock (Gate)
            {
                if (Files.TryGetValue(pattern, out var known))
                {
                    return known;
                }
                string file = null;
                try
                {
                    var start = new ProcessStartInfo("fc-match")
                    {
                        UseShellExecute = false,
                        RedirectStandardOutput = true,
                        CreateNoWindow = true
                    };
                    start.Arguments = "-f \"%{file}\" \"" + pattern.Replace("\"", "") + "\"";
                    using (var process = Process.Start(start))
                    {
                        var output = process.StandardOutput.ReadToEnd().Trim();
                        process.WaitForExit();
                        if (process.ExitCode == 0 && File.Exists(output))
                        {
                            file = output;
                        }
                    }
                }
                catch (Exception)
                {
                    // No fontconfig here: the family can't be had.
                }
                Files[pattern] = file;
                return file;
            }
        }
    }
}
