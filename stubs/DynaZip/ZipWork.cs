// Stand-in for the DynaZip zip and unzip engines: the work that the zip control (DZACTXLib), the
// unzip control (DUZACTXLib) and the .NET zip component (CDZipNET) share. It zips the items of an
// item list into an archive and extracts an archive's members, over DotNetZip, and reports each
// member (major status), the bytes of each member (minor status), each problem (message) and each
// member's name (rename) to the control that runs it.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using Ionic.Zip;

namespace DynaZip
{
    /// <summary>The result of an action, read from ErrorCode; CDZipNET.ZIPRESPONSE names the same numbers.</summary>
    internal enum Response
    {
        OK = 0,
        NoFiles = 1,
        FileNotFound = 2,
        Cancel = 3,
        Error = 4,
        Busy = 5,
        BadParam = 6,
    }

    /// <summary>What a control hands back to the work while it runs.</summary>
    internal interface IStatusSink
    {
        /// <summary>A member starts, with the action's percent done; True cancels the action.</summary>
        bool Major(string sItem, int iPercent);
        /// <summary>Part of a member is done, with the member's percent; True cancels the action.</summary>
        bool Minor(string sItem, int iPercent);
        void Message(Response code, string sText, string sItem);
        /// <summary>The name a member is stored under or extracted to; the sink may change it.</summary>
        string Rename(string sItem, string sOriginal, DateTime dt, FileAttributes attributes);
    }

    /// <summary>The settings of one action, copied from the control that runs it.</summary>
    internal sealed class WorkSettings
    {
        public string ZipFile = "";
        public string ItemList = "";
        public string Destination = "";
        public string TempPath = "";
        public string Password = "";
        public string Comment;
        public int CompressionFactor = 6;
        public bool Recurse;
        public bool NoDirectoryNames;
        public bool DeleteOriginal;
        public bool GrowExisting;
        public bool IncludeSysAndHidden;
        public string IncludeOnly;
        public string Exclude;
        public DateTime? AfterDate;
        public string StoreSuffixes;
        public bool Overwrite;
    }

    internal static class ZipWork
    {
        /// <summary>
        /// Splits an item list at blanks; a quoted item keeps its blanks, so
        /// <c> "C:\a b.txt" c.txt</c> gives two items.
        /// </summary>
        public static List<string> SplitItems(string sList)
        {
            var items = new List<string>();
            if (string.IsNullOrEmpty(sList)) return items;
            var sb = new StringBuilder();
            bool fQuoted = false;
            foreach (char c in sList + " ")
            {
                if (c == '"') fQuoted = !fQuoted;
                else if (char.IsWhiteSpace(c) && !fQuoted)
                {
                    if (sb.Length > 0) items.Add(sb.ToString());
                    sb.Clear();
                }
                else sb.Append(c);
            }
            return items;
        }

        /// <summary>True when the name matches one of the blank-separated wildcard specs, whatever its case.</summary>
        private static bool Matches(string sName, string sSpecs)
        {
            foreach (string spec in SplitItems(sSpecs))
            {
                string sPattern = "^" + Regex.Escape(spec).Replace(@"\*", ".*").Replace(@"\?", ".") + "$";
                if (Regex.IsMatch(sName, sPattern, RegexOptions.IgnoreCase)) return true;
            }
            return false;
        }

        private static bool HasWildcard(string s) => s.IndexOfAny(new[] { '*', '?' }) >= 0;

        /// <summary>The files an item list names, after the include, exclude, date and hidden-file settings.</summary>
        private static Response GatherFiles(WorkSettings s, IStatusSink sink, List<string> files)
        {
            foreach (string sItem in SplitItems(s.ItemList))
            {
                string sDir = null, sSpec = "*";
                if (Directory.Exists(sItem)) sDir = sItem;
                else if (HasWildcard(Path.GetFileName(sItem)))
                {
                    sDir = Path.GetDirectoryName(sItem);
                    if (string.IsNullOrEmpty(sDir)) sDir = ".";
                    sSpec = Path.GetFileName(sItem);
                }
                else if (File.Exists(sItem))
                {
                    files.Add(Path.GetFullPath(sItem));
                    continue;
                }
                if (sDir == null || !Directory.Exists(sDir))
                {
                    sink.Message(Response.FileNotFound, "File not found", sItem);
                    return Response.FileNotFound;
                }
                foreach (string sFile in Directory.GetFiles(sDir, sSpec, s.Recurse ? SearchOption.AllDirectories : SearchOption.TopDirectoryOnly))
                {
                    if (!s.IncludeSysAndHidden && (File.GetAttributes(sFile) & (FileAttributes.Hidden | FileAttributes.System)) != 0) continue;
                    files.Add(Path.GetFullPath(sFile));
                }
            }
            files.RemoveAll(f => (!string.IsNullOrEmpty(s.IncludeOnly) && !Matches(Path.GetFileName(f), s.IncludeOnly))
                || (!string.IsNullOrEmpty(s.Exclude) && Matches(Path.GetFileName(f), s.Exclude))
                || (s.AfterDate.HasValue && File.GetLastWriteTime(f) < s.AfterDate.Value));
            return files.Count == 0 ? Response.NoFiles : Response.OK;
        }

        /// <summary>Adds the items of the list to the archive ZipFile, which is made anew unless it grows.</summary>
        public static Response Add(WorkSettings s, IStatusSink sink)
        {
            if (string.IsNullOrEmpty(s.ZipFile)) return Response.BadParam;
            var files = new List<string>();
            Response rc = GatherFiles(s, sink, files);
            if (rc != Response.OK) return rc;

            bool fExisted = File.Exists(s.ZipFile);
            bool fCancel = false;
            try
            {
                using (ZipFile zip = (s.GrowExisting && fExisted) ? ZipFile.Read(s.ZipFile) : new ZipFile())
                {
                    zip.CompressionLevel = (Ionic.Zlib.CompressionLevel)Math.Max(0, Math.Min(9, s.CompressionFactor));
                    if (!string.IsNullOrEmpty(s.Password)) zip.Password = s.Password;
                    if (s.Comment != null) zip.Comment = s.Comment;
                    if (Directory.Exists(s.TempPath)) zip.TempFileFolder = s.TempPath;
                    foreach (string sFile in files.Distinct(StringComparer.OrdinalIgnoreCase))
                    {
                        ZipEntry entry = s.NoDirectoryNames ? zip.UpdateFile(sFile, "") : zip.UpdateFile(sFile);
                        string sName = sink.Rename(entry.FileName, sFile, File.GetLastWriteTime(sFile), File.GetAttributes(sFile));
                        if (!string.IsNullOrEmpty(sName) && sName != entry.FileName)
                        {
                            if (zip.ContainsEntry(sName)) zip.RemoveEntry(sName);
                            entry.FileName = sName;
                        }
                        if (!string.IsNullOrEmpty(s.StoreSuffixes) && SplitItems(s.StoreSuffixes.Replace(':', ' ').Replace(';', ' '))
                                .Any(x => sFile.EndsWith(x.StartsWith(".") ? x : "." + x, StringComparison.OrdinalIgnoreCase)))
                            entry.CompressionLevel = Ionic.Zlib.CompressionLevel.None;
                    }
                    zip.SaveProgress += (sender, e) =>
                    {
                        string sName = e.CurrentEntry?.FileName ?? "";
                        switch (e.EventType)
                        {
                            case ZipProgressEventType.Saving_BeforeWriteEntry:
                                fCancel |= sink.Major(sName, 100 * e.EntriesSaved / Math.Max(1, e.EntriesTotal)) | sink.Minor(sName, 0);
                                break;
                            case ZipProgressEventType.Saving_EntryBytesRead:
                                if (e.TotalBytesToTransfer > 0) fCancel |= sink.Minor(sName, (int)(100 * e.BytesTransferred / e.TotalBytesToTransfer));
                                break;
                            case ZipProgressEventType.Saving_AfterWriteEntry:
                                fCancel |= sink.Minor(sName, 100);
                                if (e.EntriesSaved == e.EntriesTotal) fCancel |= sink.Major(sName, 100);
                                break;
                        }
                        if (fCancel) e.Cancel = true;
                    };
                    if (s.GrowExisting && fExisted) zip.Save();
                    else
                    {
                        if (fExisted) File.Delete(s.ZipFile);
                        zip.Save(s.ZipFile);
                    }
                }
            }
            catch (Exception ex)
            {
                sink.Message(Response.Error, ex.Message, s.ZipFile);
                return Response.Error;
            }
            if (fCancel)
            {
                if (!fExisted && File.Exists(s.ZipFile)) File.Delete(s.ZipFile);
                return Response.Cancel;
            }
            if (s.DeleteOriginal) foreach (string sFile in files) File.Delete(sFile);
            return Response.OK;
        }

        /// <summary>
        /// Extracts the members that the item list's wildcard specs name (all when it is empty) into
        /// Destination, under their stored folders unless NoDirectoryNames.
        /// </summary>
        public static Response Extract(WorkSettings s, IStatusSink sink)
        {
            if (string.IsNullOrEmpty(s.ZipFile)) return Response.BadParam;
            if (!File.Exists(s.ZipFile))
            {
                sink.Message(Response.FileNotFound, "File not found", s.ZipFile);
                return Response.FileNotFound;
            }
            string sOut = null;
            bool fCancel = false, fWriting = false;
            try
            {
                using (ZipFile zip = ZipFile.Read(s.ZipFile))
                {
                    List<ZipEntry> entries = zip.Entries.Where(x => !x.IsDirectory && (string.IsNullOrEmpty(s.ItemList)
                        || Matches(x.FileName, s.ItemList) || Matches(Path.GetFileName(x.FileName), s.ItemList))).ToList();
                    if (entries.Count == 0) return Response.NoFiles;
                    string sName = "";
                    zip.ExtractProgress += (sender, e) =>
                    {
                        if (e.EventType == ZipProgressEventType.Extracting_EntryBytesWritten && e.TotalBytesToTransfer > 0)
                            fCancel |= sink.Minor(sName, (int)(100 * e.BytesTransferred / e.TotalBytesToTransfer));
                        if (fCancel) e.Cancel = true;
                    };
                    for (int i = 0; i < entries.Count && !fCancel; i++)
                    {
                        ZipEntry entry = entries[i];
                        sName = entry.FileName;
                        string sRelative = s.NoDirectoryNames ? Path.GetFileName(sName) : sName.Replace('/', Path.DirectorySeparatorChar);
                        sOut = sink.Rename(Path.Combine(s.Destination ?? "", sRelative), sName, entry.LastModified, (FileAttributes)entry.Attributes);
                        if (sink.Major(sName, 100 * i / entries.Count) | sink.Minor(sName, 0)) { fCancel = true; break; }
                        if (File.Exists(sOut) && !s.Overwrite)
                        {
                            sink.Message(Response.OK, "File exists, skipped", sOut);
                            continue;
                        }
                        string sDir = Path.GetDirectoryName(Path.GetFullPath(sOut));
                        Directory.CreateDirectory(sDir);
                        fWriting = true;
                        using (var fs = File.Create(sOut))
                        {
                            if (string.IsNullOrEmpty(s.Password)) entry.Extract(fs);
                            else entry.ExtractWithPassword(fs, s.Password);
                        }
                        if (fCancel) break;
                        File.SetLastWriteTime(sOut, entry.LastModified);
                        fWriting = false;
                        fCancel |= sink.Minor(sName, 100);
                    }
                    if (!fCancel) fCancel |= sink.Major(sName, 100);
                }
            }
            catch (Exception ex)
            {
                if (fWriting && File.Exists(sOut)) File.Delete(sOut);
                sink.Message(Response.Error, ex.Message, s.ZipFile);
                return Response.Error;
            }
            if (fCancel)
            {
                if (fWriting && File.Exists(sOut)) File.Delete(sOut);
                return Response.Cancel;
            }
            return Response.OK;
        }
    }
}
