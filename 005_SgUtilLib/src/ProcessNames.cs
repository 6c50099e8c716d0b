/*
 * Finds and ends processes by program name for SgUtilClass. A name is matched without its folder
 * and without ".exe", ignoring case, against each process's name; on Linux also against the
 * program its command line runs, for the kernel cuts process names to 15 characters and Mono
 * shows a .exe it runs under its own name. Processes that have ended but not been reaped
 * (zombies) don't count as running.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Reflection;

namespace SgUtilLib
{
    internal static class ProcessNames
    {
        /// <summary>"C:\Dragon\natspeak.EXE", "natspeak.exe" and "natspeak" all give "natspeak".</summary>
        internal static string BaseName(string name)
        {
            if (name == null)
                return "";
            name = name.Trim();
            name = name.Substring(name.LastIndexOfAny(new[] { '/', '\\' }) + 1);
            if (name.EndsWith(".exe", StringComparison.OrdinalIgnoreCase))
                name = name.Substring(0, name.Length - 4);
            return name;
        }

        /// <summary>The file name of the program this process runs, such as SpeechCAT.exe.</summary>
        internal static string CurrentProgram()
        {
            Assembly entry = Assembly.GetEntryAssembly();
            if (entry != null && !string.IsNullOrEmpty(entry.Location))
                return Path.GetFileName(entry.Location);
            using (Process me = Process.GetCurrentProcess())
                return me.ProcessName;
        }

        internal static bool IsRunning(string name, bool othersOnly)
        {
            List<Process> found = Find(name, othersOnly);
            foreach (Process p in found)
                p.Dispose();
            return found.Count > 0;
        }

        /// <summary>Ends every process of the name but this one, waiting up to 5 s for each.</summary>
        internal static void Kill(string name)
        {
            foreach (Process p in Find(name, true))
            {
                try
                {
                    p.Kill();
                    p.WaitForExit(5000);
                }
                catch (Exception)
                {
                    // It ended on its own meanwhile, or it isn't ours to end.
                }
                finally
                {
                    p.Dispose();
                }
            }
        }

        /// <summary>The running processes of the name; an empty name finds none.</summary>
        internal static List<Process> Find(string name, bool othersOnly)
        {
            var found = new List<Process>();
            string wanted = BaseName(name);
            if (wanted.Length == 0)
                return found;
            int self;
            using (Process me = Process.GetCurrentProcess())
                self = me.Id;
            foreach (Process p in Process.GetProcesses())
            {
                bool keep = false;
                try
                {
                    keep = !(othersOnly && p.Id == self) && Matches(p, wanted) && !IsZombie(p.Id);
                }
                catch (Exception)
                {
                    // It ended while we looked.
                }
                if (keep)
                    found.Add(p);
                else
                    p.Dispose();
            }
            return found;
        }

        private static bool Matches(Process p, string wanted)
        {
            if (string.Equals(BaseName(p.ProcessName), wanted, StringComparison.OrdinalIgnoreCase))
                return true;
            foreach (string program in CommandLinePrograms(p.Id))
            {
                if (string.Equals(BaseName(program), wanted, StringComparison.OrdinalIgnoreCase))
                    return true;
            }
            return false;
        }

        /// <summary>
        /// On Linux: the program a process was started as, and for Mono (or another runner) the
        /// first .exe on its command line. Elsewhere nothing.
        /// </summary>
        private static IEnumerable<string> CommandLinePrograms(int pid)
        {
            string[] args;
            try
            {
                string file = "/proc/" + pid + "/cmdline";
                if (!File.Exists(file))
                    yield break;
                args = File.ReadAllText(file).Split(new[] { '\0' }, StringSplitOptions.RemoveEmptyEntries);
            }
            catch (Exception)
            {
                yield break;
            }
            if (args.Length == 0)
                yield break;
            yield return args[0];
            for (int i = 1; i < args.Length; i++)
            {
                if (args[i].EndsWith(".exe", StringComparison.OrdinalIgnoreCase))
                {
                    yield return args[i];
                    yield break;
                }
            }
        }

        /// <summary>On Linux, a process that has ended but not yet been reaped by its parent.</summary>
        private static bool IsZombie(int pid)
        {
            try
            {
                string file = "/proc/" + pid + "/stat";
                if (!File.Exists(file))
                    return false;
                string stat = File.ReadAllText(file);
                int close = stat.LastIndexOf(')');
                return close >= 0 && close + 2 < stat.Length && stat[close + 2] == 'Z';
            }
            catch (Exception)
            {
                return false;
            }
        }
    }
}
