// Stand-in for the Info-ZIP command-line zip (zip.exe), which Utilities.Zip.Create runs as
//   zip -9 -j -q "archive.zip" "file1" "file2" ...
// Options: -0..-9 compression level (-0 stores), -j stores names without their folders,
// -q quiet. The first other argument is the archive, the rest are the files to add (the caller
// deletes an old archive first). Exit code 0 on success,
// 12 when there is nothing to do, 18 when a file cannot be read (as zip does).
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;

namespace ZipStandIn
{
    internal static class Program
    {
        private static int Main(string[] args)
        {
            bool junkPaths = false, quiet = false;
            CompressionLevel level = CompressionLevel.Optimal;
            string archive = null;
            var files = new List<string>();
            foreach (string a in args)
            {
                if (a.Length > 1 && a[0] == '-' && archive == null)
                {
                    foreach (char c in a.Substring(1))
                    {
                        if (c == 'j') junkPaths = true;
                        else if (c == 'q') quiet = true;
                        else if (c == '0') level = CompressionLevel.NoCompression;
                        else if (char.IsDigit(c)) level = c < '4' ? CompressionLevel.Fastest : CompressionLevel.Optimal;
                    }
                }
                else if (archive == null) archive = a;
                else files.Add(a);
            }
            if (archive == null || files.Count == 0)
            {
                Console.Error.WriteLine("zip error: Nothing to do!");
                return 12;
            }
            if (!Path.HasExtension(archive)) archive += ".zip";
            try
            {
                using (ZipArchive zip = ZipFile.Open(archive, ZipArchiveMode.Create))
                {
                    foreach (string f in files)
                    {
                        string name = junkPaths ? Path.GetFileName(f) : f.TrimStart('/').Replace('\\', '/');
                        zip.CreateEntryFromFile(f, name, level);
                        if (!quiet) Console.WriteLine("  adding: " + name);
                    }
                }
            }
            catch (IOException ex)
            {
                Console.Error.WriteLine("zip error: " + ex.Message);
                return 18;
            }
            return 0;
        }
    }
}
