/*
 * Links callers to the main application. It finds the executable path stored in the user's
 * application configuration, reads the most recently written document-configuration text, and
 * launches the executable with a settings file. Both lookups use fixed files under the user's
 * roaming application-data folder. The one-argument RunTranscriptCI looks up the executable, then
 * hands off to the two-argument overload, which checks both paths and starts the process.
 */
using System;
using System.IO;
using System.Text;
using System.Diagnostics;


namespace EVDARIA.DocumentConfiguration
{
    public static class IntegrationHelper
    {

        public static string GetApplicationExecutableLocation()
        {
            string localFolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData);
            string configFile = Path.Combine(localFolder, "CYRIDEX", "TranscriptCI", "Configuration.xml");
            // An empty string comes back when the configuration file or the setting is missing.
            string appExeLocation = XMLHelper.GetConfigurationSettingValue(configFile, "ApplicationExecutableLocation");
            return appExeLocation;
        }
        public static string GetTextFromLatestDocumentConfigurationFile()
        {
            string fileAsText = "";
            string localFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "CYRIDEX", "TranscriptCI") + Path.DirectorySeparatorChar;
            string documentConfigPath = string.Format(@"{0}LatestDocumentConfiguration.txt", localFolder);
            // load the file for reading
            using (StreamReader reader = new StreamReader(documentConfigPath, System.Text.Encoding.Default))
            {
                // ReadToEnd consumes the whole stream, so the loop body runs once for a non-empty
                // file and not at all for an empty one, which leaves "". If the file does not
                // exist, the StreamReader constructor above throws.
                while (!reader.EndOfStream)
                {
                    fileAsText = reader.ReadToEnd();
                }
            }
            return fileAsText;
        }
        public static void RunTranscriptCI(string documentConfigurationFilePath)
        {
            string exeLoc = GetApplicationExecutableLocation();
            RunTranscriptCI(exeLoc, documentConfigurationFilePath);
        }
        /// <summary>
        /// Throws when either path does not exist. This includes an empty executable path caused by
        /// a missing setting. The started process is not waited on.
        /// </summary>
        public static void RunTranscriptCI(string applicationExecutableLocation, string documentConfigurationFilePath)
        {
            if (File.Exists(applicationExecutableLocation) && File.Exists(documentConfigurationFilePath))
            {
                // Wraps the path in double quotes so that a path containing spaces reaches the
                // application as one argument.
                string argument = @"""" + documentConfigurationFilePath + @"""";
                ProcessStartInfo info = new ProcessStartInfo(applicationExecutableLocation, argument);
                using (Process p = Process.Start(info))
                {
                }
            }
            else
            {
                throw new Exception(string.Format("Either the application executable or the configuration file could not be found.  {0} Here are the paths: {0} ApplicationExecutable = '{1}' {0} ConfigurationPath = '{2}'", Environment.NewLine, applicationExecutableLocation, documentConfigurationFilePath));
            }
        }

    }

}
