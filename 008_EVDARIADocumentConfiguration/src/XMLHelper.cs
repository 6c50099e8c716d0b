/*
 * Reads one named value from an XML file holding a serialized list of ConfigurationItem string
 * pairs. The whole file is deserialized on every call and then searched by key. A missing file or
 * an absent key gives an empty string. XML that cannot be deserialized throws to the caller,
 * because nothing here catches it.
 */
using System;
using System.Collections.Generic;
using System.Xml.Serialization;
using System.Xml;
using System.IO;


namespace EVDARIA.DocumentConfiguration
{
    public static class XMLHelper
    {

        public static string GetConfigurationSettingValue(string configurationFileName, string configurationSettingName)
        {
            string settingValue = "";
            if (File.Exists(configurationFileName))
            {
                XmlSerializer serializer = new XmlSerializer(typeof(List<ConfigurationItem<string, string>>));
                using (XmlReader reader = XmlReader.Create(configurationFileName))
                {
                    var configDocument = serializer.Deserialize(reader);
                    if (configDocument != null)
                    {
                        List<ConfigurationItem<string, string>> configurationList = configDocument as List<ConfigurationItem<string, string>>;
                        if (configurationList != null)
                        {
                            settingValue = GetConfigurationValueByKey(configurationList, configurationSettingName);
                        }
                    }
                }

            }
            return settingValue;
        }
        /// <summary>
        /// Trims and lower-cases both keys before comparing, takes the first match, and returns an
        /// empty string when there is none.
        /// </summary>
        private static string GetConfigurationValueByKey(List<ConfigurationItem<string, string>> configurationList, string keyName)
        {
            string valueFound = "";
            if (configurationList != null)
            {
                foreach (ConfigurationItem<string, string> item in configurationList)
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

    }
}
