// Stand-in for DropboxPermissions.exe, the program SpeechCAT's Dropbox > Give Permission starts to
// let the SpeechCAT Cloud companion use the user's cloud storage. There is no account to sign in
// to here: it creates the local cloud folder if needed and records the grant there, which the
// companion stand-in checks before it moves files. Exit code 0 when granted, 1 when not.
using System;

namespace SpeechCATCloud
{
    internal static class Program
    {
        private static int Main()
        {
            try
            {
                Console.WriteLine("SpeechCAT Cloud may now use the cloud folder " + CloudFolder.Grant());
                return 0;
            }
            catch (Exception ex)
            {
                Console.Error.WriteLine("SpeechCAT Cloud was not granted the cloud folder " + CloudFolder.Root + ": " + ex.Message);
                return 1;
            }
        }
    }
}
