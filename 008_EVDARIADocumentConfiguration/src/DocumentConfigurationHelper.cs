/*
 * Loads, edits, queries and saves one list of document-processing settings, each a string
 * key/value pair stored as XML. All the methods share the list field. Loading replaces it with the
 * file's contents, or with null. Adding creates the list on demand and inserts or overwrites an
 * entry. Lookups search it, and generating a file writes it out. A typical caller loads a file or
 * adds items, then generates a file for the main application to read.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Xml;
using System.Xml.Serialization;


namespace EVDARIA.DocumentConfiguration
{
    public class DocumentConfigurationHelper
    {

        #region Fields

        /// <summary>
        /// Set only when a load finds the file. Saving takes its own file name and neither reads
        /// nor updates this.
        /// </summary>
        private string _configurationFile = "";
        /// <summary>
        /// Null until a load or the first AddItem. A load that fails sets it back to null, which
        /// discards any items added earlier.
        /// </summary>
        private List<DocumentConfigurationItem<string, string>> _configurationList;

        #endregion

        #region Properties

        public string ConfigurationFile
        {
            get { return _configurationFile; }
            set { _configurationFile = value; }
        }
        public List<DocumentConfigurationItem<string, string>> ConfigurationList
        {
            get { return _configurationList; }
        }

        #endregion

        #region Constructors

        public DocumentConfigurationHelper()
        {
        }

        #endregion

        #region Methods

        /// <summary>
        /// Returns null when the file is missing or cannot be deserialized, because every exception
        /// is caught. The result replaces the stored list either way, so callers must check for
        /// null before using ConfigurationList.
        /// </summary>
        public List<DocumentConfigurationItem<string, string>> GetConfigurationListFromFile(string configurationFile)
        {
            List<DocumentConfigurationItem<string, string>> configurationList = null;

            if (File.Exists(configurationFile))
            {
                // Recorded before parsing, so it keeps this path even if parsing then fails.
                ConfigurationFile = configurationFile;

                try
                {
                    XmlSerializer serializer = new XmlSerializer(typeof(List<DocumentConfigurationItem<string, string>>));
                    using (XmlReader reader = XmlReader.Create(configurationFile))
                    {
                        var docConfig = serializer.Deserialize(reader);
                        if (docConfig != null)
                        {
                            // The as cast yields null instead of throwing if the deserialized
                            // object is not this list type.
                            configurationList = docConfig as List<DocumentConfigurationItem<string, string>>;
                        }
                    }
                }
                catch (Exception)
                {
                }
            }
            _configurationList = configurationList;
            return configurationList;
        }
        /// <summary>
        /// Serializes the stored list to fileName, creating or overwriting the file. On any failure
        /// it prints the exception message to the console and returns false instead of throwing.
        /// </summary>
        public bool GenerateDocumentConfigurationFile(string fileName)
        {
            bool result = true;
            try
            {
                XmlSerializer serializer = new XmlSerializer(typeof(List<DocumentConfigurationItem<string, string>>));
                using (XmlWriter writer = XmlWriter.Create(fileName))
                {
                    serializer.Serialize(writer, _configurationList);
                }
                result = true;
            }
            catch (Exception ex)
            {
                Console.WriteLine(ex.Message);
                result = false;
            }
            return result;
        }
        /// <summary>
        /// Stores the enum member's name as the key and value.ToString() as the value, so true is
        /// saved as "True" and WordProcessorTypes.MicrosoftWord as "MicrosoftWord". The value must
        /// not be null, or ToString throws. Always returns true.
        /// </summary>
        public bool AddItem<T>(DocumentConfigurationFields field, T value)
        {
            string keyPart = field.ToString();
            string valuePart = value.ToString();
            bool result = true;
            // make sure the list is instantiated
            if (_configurationList == null)
            {
                _configurationList = new List<DocumentConfigurationItem<string, string>>();
            }
            // add the item
            if (!ItemExists(keyPart)) // doesn't exist yet, just add it
            {
                _configurationList.Add(new DocumentConfigurationItem<string, string>(keyPart, valuePart));
            }
            else // the item exists, update it to the new value
            {
                // Only the first entry whose key matches case-insensitively is updated; any later
                // entries with the same key keep their old values.
                foreach( DocumentConfigurationItem<string, string> item in _configurationList )
                {
                    if (item.Key.ToUpper() == keyPart.ToUpper())
                    {
                        item.Value = valuePart;
                        break;
                    }
                }
            }
            return result;
        }
        /// <summary>
        /// Requires a non-null list, which AddItem ensures before calling. Upper-cases both sides
        /// for comparison but does not trim them.
        /// </summary>
        private bool ItemExists(string keyName)
        {
            bool result = false;
            foreach (DocumentConfigurationItem<string, string> item in _configurationList)
            {
                if (item.Key.ToUpper() == keyName.ToUpper())
                {
                    result = true;
                    break;
                }
            }
            return result;
        }
        public string GetConfigurationValueByKey(string keyName)
        {
            return GetConfigurationValueByKey(keyName, "");
        }
        /// <summary>
        /// Trims and lower-cases both keys, so " LinesPerPage " finds an entry stored as
        /// "LinesPerPage". The first match wins. When no list is loaded or nothing matches,
        /// returnValueIfNotFound is returned.
        /// </summary>
        public string GetConfigurationValueByKey(string keyName, string returnValueIfNotFound)
        {
            string valueFound = returnValueIfNotFound;
            if (ConfigurationList != null)
            {
                foreach (DocumentConfigurationItem<string, string> item in _configurationList)
                {
                    if (item.Key.ToLower().Trim() == keyName.ToLower().Trim())
                    {
                        valueFound = item.Value;
                        break;
                    }
                }
            }
            return valueFound;
        }

        #endregion
   
    }

}
