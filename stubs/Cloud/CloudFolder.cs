// Stand-in for the cloud storage service (Dropbox) that the SpeechCAT Cloud companion and the
// DropboxPermissions program use: the cloud is a local folder, named by the environment variable
// SPEECHCAT_CLOUD, else the Dropbox folder in the user's folder, where Dropbox's installer puts it.
// Its subfolders are the cloud's folders. The companion moves files only once DropboxPermissions
// has granted it the use of the cloud, which it records in the file .permission at the top.
using System;
using System.IO;

namespace SpeechCATCloud
{
    internal static class CloudFolder
    {
        public const string Variable = "SPEECHCAT_CLOUD";

        public static string Root
        {
            get
            {
                string sRoot = Environment.GetEnvironmentVariable(Variable);
                if (string.IsNullOrEmpty(sRoot))
                    sRoot = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Dropbox");
                return sRoot;
            }
        }

        private static string PermissionFile => Path.Combine(Root, ".permission");

        public static bool Granted => File.Exists(PermissionFile);

        /// <summary>The cloud folder by its name (a path below the root, or a full path).</summary>
        public static string Folder(string sName) => Path.Combine(Root, sName ?? "");

        /// <summary>Creates the cloud if it isn't there and records the grant; returns the cloud.</summary>
        public static string Grant()
        {
            Directory.CreateDirectory(Root);
            File.WriteAllText(PermissionFile, string.Format("SpeechCAT Cloud granted by {0} on {1}, {2:yyyy-MM-dd HH:mm:ss}{3}",
                Environment.UserName, Environment.MachineName, DateTime.Now, Environment.NewLine));
            return Root;
        }
    }
}
