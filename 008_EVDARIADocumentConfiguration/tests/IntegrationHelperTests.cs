/*
 * Checks IntegrationHelper, which finds its files under the roaming application-data folder. The
 * executable location comes from a Configuration.xml written in XMLHelper's format by
 * XMLHelperTests.WriteSettings. A second text file is read whole, and RunTranscriptCI starts the
 * configured program with the configuration path as its argument. The constructor points
 * XDG_CONFIG_HOME at a fresh temp folder before it asks for the application-data path, so that
 * path lands inside the test folder. Dispose restores the saved value and deletes the folder.
 */
using System;
using System.IO;
using System.Threading;
using EVDARIA.DocumentConfiguration;
using Xunit;

// The tests set XDG_CONFIG_HOME and start a program; under Mono, changing the environment while
// another test thread runs can crash the test host, so the classes run one after another.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace EVDARIA.DocumentConfiguration.Tests
{
    /// <summary>
    /// IntegrationHelper reads its files under the user's roaming application-data folder, which
    /// Mono takes from XDG_CONFIG_HOME: each test points that at a folder of its own.
    /// </summary>
    public class IntegrationHelperTests : IDisposable
    {
        private readonly string folder = Path.Combine(Path.GetTempPath(), "evdaria-tests-" + Guid.NewGuid().ToString("N"));
        /// <summary>
        /// Field initializers run before the constructor body, so this captures the variable before
        /// it is overwritten. It is null when the variable was unset, and setting null in Dispose
        /// then removes the variable again.
        /// </summary>
        private readonly string savedConfigHome = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME");
        private readonly string transcriptCIFolder;

        public IntegrationHelperTests()
        {
            Directory.CreateDirectory(folder);
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", folder);
            // This is computed only after the variable changes, so it resolves under the test's
            // own folder.
            transcriptCIFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "CYRIDEX", "TranscriptCI");
        }

        public void Dispose()
        {
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", savedConfigHome);
            Directory.Delete(folder, true);
        }

        [Fact]
        public void ExecutableLocation_ComesFromTheUsersConfigurationFile()
        {
            // File.Create inside WriteSettings needs the folder to exist.
            Directory.CreateDirectory(transcriptCIFolder);
            XMLHelperTests.WriteSettings(Path.Combine(transcriptCIFolder, "Configuration.xml"),
                "ApplicationExecutableLocation", "/opt/transcriptci/TranscriptCI.exe");

            Assert.Equal("/opt/transcriptci/TranscriptCI.exe", IntegrationHelper.GetApplicationExecutableLocation());
        }

        [Fact]
        public void ExecutableLocation_IsEmptyWithoutConfigurationFile()
        {
            // This test never creates the folder, so there is no Configuration.xml and the result
            // is the empty string.
            Assert.Equal("", IntegrationHelper.GetApplicationExecutableLocation());
        }

        [Fact]
        public void LatestDocumentConfiguration_IsReadAsText()
        {
            Directory.CreateDirectory(transcriptCIFolder);
            File.WriteAllText(Path.Combine(transcriptCIFolder, "LatestDocumentConfiguration.txt"), "WordProcessor=MicrosoftWord");

            Assert.Equal("WordProcessor=MicrosoftWord", IntegrationHelper.GetTextFromLatestDocumentConfigurationFile());
        }

        [Fact]
        public void LatestDocumentConfiguration_MissingFileThrows()
        {
            // ThrowsAny passes on any IOException subclass, such as FileNotFoundException or
            // DirectoryNotFoundException; here even the folder is absent.
            Assert.ThrowsAny<IOException>(() => IntegrationHelper.GetTextFromLatestDocumentConfigurationFile());
        }

        [Fact]
        public void RunTranscriptCI_WithoutTheProgramThrows()
        {
            string config = Path.Combine(folder, "Config.xml");
            File.WriteAllText(config, "<x/>");

            // No Configuration.xml, so no executable is known.
            Exception ex = Assert.Throws<Exception>(() => IntegrationHelper.RunTranscriptCI(config));
            // Only part of the message is checked, so the wording around it may change.
            Assert.Contains("could not be found", ex.Message);
        }

        [Fact]
        public void RunTranscriptCI_StartsTheProgramWithTheQuotedConfigurationPath()
        {
            // On systems whose separator is not '/', the test returns at once and passes without
            // running anything.
            if (Path.DirectorySeparatorChar != '/') return; // the stand-in program is a shell script

            string output = Path.Combine(folder, "arguments.txt");
            string program = Path.Combine(folder, "TranscriptCI");
            // The script prints each argument on its own line into a .tmp file and then renames
            // it, so the polling loop below never reads a half-written file.
            File.WriteAllText(program, "#!/bin/sh\nprintf '%s\\n' \"$@\" > '" + output + ".tmp' && mv '" + output + ".tmp' '" + output + "'\n");
            // Waiting for chmod ensures the execute bit is set before the program path is
            // configured and run.
            using (var chmod = System.Diagnostics.Process.Start("chmod", "u+x \"" + program + "\""))
                chmod.WaitForExit();
            Directory.CreateDirectory(transcriptCIFolder);
            XMLHelperTests.WriteSettings(Path.Combine(transcriptCIFolder, "Configuration.xml"), "ApplicationExecutableLocation", program);
            // The name has spaces: if the path reached the program unquoted, it would split into
            // three arguments (…/Config, with, spaces.xml) and the output would have three lines.
            string config = Path.Combine(folder, "Config with spaces.xml");
            File.WriteAllText(config, "<x/>");

            IntegrationHelper.RunTranscriptCI(config);

            // The program may still be running when RunTranscriptCI returns, so the test polls 100
            // times at 100 ms, about 10 seconds at most, for the output file.
            for (int i = 0; i < 100 && !File.Exists(output); i++)
                Thread.Sleep(100);
            // Exactly one line, equal to the full path, shows that the path arrived as a single
            // argument.
            Assert.Equal(config + "\n", File.ReadAllText(output));
        }
    }
}
