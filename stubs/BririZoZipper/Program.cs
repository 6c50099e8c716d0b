// Stand-in for BririZoZipper.exe, the maker's zip program that SpeechCAT's Unzip class starts
// (it is no part of the project). Its two commands, as Unzip calls them:
//   zip-file-list <zip> <list file>: writes the zip's file entries, one a line, as Windows paths
//     without their drive (Unzip puts the data drive in front of each).
//   extract-rename <zip> <file specs> <original map> <final map> <window>: the maps hold, line for
//     line, each entry as Unzip named it and the path it is to be written to; every entry whose
//     name fits one of the space-separated specs (*.job *.rtf ...) is extracted to its final path.
//     The program upper-cases those paths, as Windows ignores case: here a file keeps the case of
//     the folders and file already there, and a new file the entry's own name, so that the names
//     the program reads later (a job's text, the job shown before the import) are found.
using System;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Text.RegularExpressions;

namespace BririZoZipper
{
    internal static class Program
    {
        private static int Main(string[] args)
        {
            try
            {
                using (ZipArchive zip = ZipFile.OpenRead(LocalPath(args[1])))
                {
                    ZipArchiveEntry[] entries = zip.Entries.Where(e => e.Name.Length > 0).ToArray();
                    if (args[0] == "zip-file-list")
                    {
                        File.WriteAllLines(LocalPath(args[2]), entries.Select(e => e.FullName.Replace('/', '\\').TrimStart('\\')));
                        return 0;
                    }
                    if (args[0] != "extract-rename") return 1;
                    Regex[] specs = args[2].Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries)
                        .Select(s => new Regex("^" + Regex.Escape(s).Replace("\\*", ".*").Replace("\\?", ".") + "$", RegexOptions.IgnoreCase)).ToArray();
                    string[] finals = File.ReadAllLines(LocalPath(args[4]));
                    for (int i = 0; i < entries.Length && i < finals.Length; i++)
                    {
                        if (finals[i].Length == 0 || !specs.Any(r => r.IsMatch(entries[i].Name))) continue;
                        string sFinal = LocalPath(finals[i]);
                        // A new file takes the entry's own name where the program only changed its case.
                        if (!File.Exists(sFinal) && string.Equals(Path.GetFileName(sFinal), entries[i].Name, StringComparison.OrdinalIgnoreCase))
                            sFinal = Path.Combine(Path.GetDirectoryName(sFinal), entries[i].Name);
                        Directory.CreateDirectory(Path.GetDirectoryName(sFinal));
                        entries[i].ExtractToFile(sFinal, true);
                    }
                }
                return 0;
            }
            catch (Exception ex)
            {
                Console.Error.WriteLine(ex.Message);
                return 1;
            }
        }

        /// <summary>
        /// A Windows path as this machine names it: off Windows without its drive, with / between
        /// folders, and each part that exists in another case named as it is (Windows ignores case).
        /// </summary>
        private static string LocalPath(string s)
        {
            if (Path.DirectorySeparatorChar == '\\') return s;
            if (s.Length > 1 && s[1] == ':') s = s.Substring(2);
            string sPath = "/";
            foreach (string sPart in s.Split(new[] { '\\', '/' }, StringSplitOptions.RemoveEmptyEntries))
            {
                string sFound = Directory.Exists(sPath) ? Directory.GetFileSystemEntries(sPath)
                    .FirstOrDefault(e => string.Equals(Path.GetFileName(e), sPart, StringComparison.OrdinalIgnoreCase)) : null;
                sPath = sFound ?? Path.Combine(sPath, sPart);
            }
            return sPath;
        }
    }
}
