/*
 * Checks DocumentConfigurationHelper. The helper collects settings keyed by
 * DocumentConfigurationFields members, writes them to an XML file, and reads them back into a list
 * that is searched by key text. The round-trip tests write with one helper and read with a fresh
 * one, so everything checked must have passed through the file. Other tests fix the lookup rules
 * (trimmed, case-blind keys with a caller default), overwriting on a repeated key, and what a
 * missing or malformed file leaves in ConfigurationList and ConfigurationFile. xUnit builds a new
 * instance per test, so each test gets its own empty folder from the constructor, which Dispose
 * removes together with its contents.
 */
using System;
using System.IO;
using EVDARIA.DocumentConfiguration;
using Xunit;

namespace EVDARIA.DocumentConfiguration.Tests
{
    public class DocumentConfigurationHelperTests : IDisposable
    {
        /// <summary>
        /// The Guid in format N (32 hex digits, no hyphens) makes the folder name unique per test
        /// instance, so files from an earlier test cannot be read back as results.
        /// </summary>
        private readonly string folder = Path.Combine(Path.GetTempPath(), "evdaria-tests-" + Guid.NewGuid().ToString("N"));

        public DocumentConfigurationHelperTests()
        {
            Directory.CreateDirectory(folder);
        }

        public void Dispose()
        {
            // The recursive delete also removes the Config.xml and broken.xml files that the tests
            // leave behind.
            Directory.Delete(folder, true);
        }

        [Fact]
        public void SettingsWrittenToAFile_ReadBackByKey()
        {
            string file = Path.Combine(folder, "Config.xml");
            var writer = new DocumentConfigurationHelper();
            // AddItem reports success as a bool; here it is true for a key not yet present.
            Assert.True(writer.AddItem(DocumentConfigurationFields.WordProcessor, WordProcessorTypes.MicrosoftWord));
            writer.AddItem(DocumentConfigurationFields.OperationType, OperationTypes.Indexing);
            writer.AddItem(DocumentConfigurationFields.DocumentPath, @"C:\Jobs\Smith v Jones.rtf");
            writer.AddItem(DocumentConfigurationFields.LinesPerPage, 25);
            writer.AddItem(DocumentConfigurationFields.AddBorders, true);
            writer.AddItem(DocumentConfigurationFields.HeaderLine1, "SMITH v. JONES");
            writer.AddItem(DocumentConfigurationFields.CompressionPageLayoutType, CompressionPageLayoutTypes.TopToBottomThenLeftToRight);

            Assert.True(writer.GenerateDocumentConfigurationFile(file));
            Assert.True(File.Exists(file));

            var reader = new DocumentConfigurationHelper();
            // The reader has had no AddItem calls, so everything it finds came from the file.
            var list = reader.GetConfigurationListFromFile(file);
            Assert.NotNull(list);
            // The returned list and ConfigurationList are one object, and the loaded path is kept
            // in ConfigurationFile.
            Assert.Same(list, reader.ConfigurationList);
            Assert.Equal(file, reader.ConfigurationFile);
            // Seven AddItem calls with seven distinct keys give seven entries.
            Assert.Equal(7, list.Count);

            // Keys are the enum member names, values their ToString() text.
            Assert.Equal("MicrosoftWord", reader.GetConfigurationValueByKey("WordProcessor"));
            Assert.Equal("Indexing", reader.GetConfigurationValueByKey("OperationType"));
            Assert.Equal(@"C:\Jobs\Smith v Jones.rtf", reader.GetConfigurationValueByKey("DocumentPath"));
            // The int 25 reads back as "25" and the bool true as "True": lookups return strings,
            // so callers parse numbers and flags themselves.
            Assert.Equal("25", reader.GetConfigurationValueByKey("LinesPerPage"));
            Assert.Equal("True", reader.GetConfigurationValueByKey("AddBorders"));
            Assert.Equal("SMITH v. JONES", reader.GetConfigurationValueByKey("HeaderLine1"));
            Assert.Equal("TopToBottomThenLeftToRight", reader.GetConfigurationValueByKey("CompressionPageLayoutType"));
        }

        [Fact]
        public void SettingsOfTheJobManagersIndexingAndCondensing_AreWrittenByName()
        {
            string file = Path.Combine(folder, "Config.xml");
            var writer = new DocumentConfigurationHelper();
            // The longest field name must come back in full, so keys reach the file unshortened.
            writer.AddItem(DocumentConfigurationFields.WritePagesOnRow13And23ForFontTooBig, true);
            writer.AddItem(DocumentConfigurationFields.IsLegalDocument, true);
            writer.AddItem(DocumentConfigurationFields.CompressionPageLayoutType, CompressionPageLayoutTypes.BookIndex);
            // The bool result is not checked here; if the write failed, the lookups below fail
            // instead.
            writer.GenerateDocumentConfigurationFile(file);

            var reader = new DocumentConfigurationHelper();
            reader.GetConfigurationListFromFile(file);
            Assert.Equal("True", reader.GetConfigurationValueByKey("WritePagesOnRow13And23ForFontTooBig"));
            Assert.Equal("True", reader.GetConfigurationValueByKey("IsLegalDocument"));
            Assert.Equal("BookIndex", reader.GetConfigurationValueByKey("CompressionPageLayoutType"));
            // This line reads no file; it only fixes the text that another layout member gives
            // through ToString.
            Assert.Equal("OnePagePerOnePage", CompressionPageLayoutTypes.OnePagePerOnePage.ToString());
        }

        [Fact]
        public void Lookup_IgnoresCaseAndSurroundingSpaces_AndFallsBackWhenAbsent()
        {
            var helper = new DocumentConfigurationHelper();
            helper.AddItem(DocumentConfigurationFields.LinesPerPage, 25);

            // "  linesperpage " matches the LinesPerPage key once the spaces are trimmed and case
            // is ignored.
            Assert.Equal("25", helper.GetConfigurationValueByKey("  linesperpage "));
            // An absent key with no default gives the empty string.
            Assert.Equal("", helper.GetConfigurationValueByKey("FooterLine3"));
            // The second argument replaces that empty result when the key is absent.
            Assert.Equal("none", helper.GetConfigurationValueByKey("FooterLine3", "none"));
        }

        [Fact]
        public void AddItem_OverwritesAnExistingKey()
        {
            var helper = new DocumentConfigurationHelper();
            helper.AddItem(DocumentConfigurationFields.HeaderLine1, "first");
            // A second AddItem for the same key replaces the value rather than adding a second
            // entry.
            helper.AddItem(DocumentConfigurationFields.HeaderLine1, "second");

            Assert.Single(helper.ConfigurationList);
            Assert.Equal("second", helper.GetConfigurationValueByKey("HeaderLine1"));
        }

        [Fact]
        public void MissingFile_GivesNoList_AndLookupsGiveTheDefault()
        {
            var helper = new DocumentConfigurationHelper();
            helper.AddItem(DocumentConfigurationFields.LinesPerPage, 25);

            // A path that does not exist gives null rather than an exception.
            Assert.Null(helper.GetConfigurationListFromFile(Path.Combine(folder, "missing.xml")));
            // A failed load discards what was added before.
            Assert.Null(helper.ConfigurationList);
            // Unlike the malformed-file case below, a missing file also sets ConfigurationFile to
            // the empty string.
            Assert.Equal("", helper.ConfigurationFile);
            // With ConfigurationList null, every lookup returns the default it is given.
            Assert.Equal("fallback", helper.GetConfigurationValueByKey("LinesPerPage", "fallback"));
        }

        [Fact]
        public void UnreadableFile_GivesNoList_ButRemembersThePath()
        {
            string file = Path.Combine(folder, "broken.xml");
            // The file exists, but it holds text that no XML parser accepts.
            File.WriteAllText(file, "this is not xml");
            var helper = new DocumentConfigurationHelper();

            Assert.Null(helper.GetConfigurationListFromFile(file));
            // Here the path is kept, so ConfigurationFile still names the bad file even though no
            // list was produced.
            Assert.Equal(file, helper.ConfigurationFile);
        }

        [Fact]
        public void GenerateFile_IntoAMissingFolder_ReturnsFalse()
        {
            var helper = new DocumentConfigurationHelper();
            helper.AddItem(DocumentConfigurationFields.LinesPerPage, 25);

            // The intermediate folder is never created, and the helper returns false instead of
            // throwing.
            Assert.False(helper.GenerateDocumentConfigurationFile(Path.Combine(folder, "no-such-folder", "Config.xml")));
        }
    }
}
