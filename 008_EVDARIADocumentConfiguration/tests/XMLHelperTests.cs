/*
 * Checks XMLHelper.GetConfigurationSettingValue. It reads a file holding a
 * List<ConfigurationItem<string, string>> serialized by XmlSerializer and returns the value for a
 * name, matching names after trimming and ignoring case. WriteSettings builds such files for these
 * tests and for IntegrationHelperTests. An absent name or an absent file gives the empty string,
 * while XML of another shape throws.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Xml.Serialization;
using EVDARIA.DocumentConfiguration;
using Xunit;

namespace EVDARIA.DocumentConfiguration.Tests
{
    public class XMLHelperTests : IDisposable
    {
        private readonly string folder = Path.Combine(Path.GetTempPath(), "evdaria-tests-" + Guid.NewGuid().ToString("N"));

        public XMLHelperTests()
        {
            Directory.CreateDirectory(folder);
        }

        public void Dispose()
        {
            Directory.Delete(folder, true);
        }

        /// <summary>Writes an application settings file in the format XMLHelper reads.</summary>
        internal static void WriteSettings(string file, params string[] keysAndValues)
        {
            var list = new List<ConfigurationItem<string, string>>();
            // Arguments alternate name, value, name, value; an odd count would put keysAndValues[i
            // + 1] outside the array.
            for (int i = 0; i < keysAndValues.Length; i += 2)
                list.Add(new ConfigurationItem<string, string>(keysAndValues[i], keysAndValues[i + 1]));
            var serializer = new XmlSerializer(typeof(List<ConfigurationItem<string, string>>));
            // File.Create replaces any existing file, so a second call rewrites the settings from
            // scratch.
            using (var stream = File.Create(file))
                serializer.Serialize(stream, list);
        }

        [Fact]
        public void SettingWrittenToAFile_ReadBackByName()
        {
            string file = Path.Combine(folder, "Configuration.xml");
            WriteSettings(file,
                "ApplicationExecutableLocation", @"C:\Program Files\TranscriptCI\TranscriptCI.exe",
                "Theme", "Dark");

            Assert.Equal(@"C:\Program Files\TranscriptCI\TranscriptCI.exe",
                XMLHelper.GetConfigurationSettingValue(file, "ApplicationExecutableLocation"));
            // " THEME " finds the entry stored as Theme.
            Assert.Equal("Dark", XMLHelper.GetConfigurationSettingValue(file, " THEME "));
        }

        [Fact]
        public void AbsentSetting_GivesEmptyText()
        {
            string file = Path.Combine(folder, "Configuration.xml");
            WriteSettings(file, "Theme", "Dark");

            Assert.Equal("", XMLHelper.GetConfigurationSettingValue(file, "ApplicationExecutableLocation"));
        }

        [Fact]
        public void MissingFile_GivesEmptyText()
        {
            Assert.Equal("", XMLHelper.GetConfigurationSettingValue(Path.Combine(folder, "missing.xml"), "Theme"));
        }

        [Fact]
        public void UnreadableFile_Throws()
        {
            string file = Path.Combine(folder, "broken.xml");
            // This is well-formed XML, but its root is not the serialized list, so XmlSerializer
            // throws InvalidOperationException and the helper lets it through.
            File.WriteAllText(file, "<notalist/>");

            Assert.Throws<InvalidOperationException>(() => XMLHelper.GetConfigurationSettingValue(file, "Theme"));
        }
    }
}
