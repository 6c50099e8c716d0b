/*
 * Holds one key/value pair from the application-wide settings file. XMLHelper reads that file as a
 * list of these pairs and searches the list by key.
 */
using System;
using System.Xml.Serialization;


namespace EVDARIA.DocumentConfiguration
{
    [XmlType(TypeName="ConfigurationItem")]
    [Serializable()]
    public class ConfigurationItem<Type1, Type2>
    {

        #region Fields

        Type1 _key;
        Type2 _value;

        #endregion

        #region Properties

        public Type1 Key
        {
            get { return _key; }
            set { _key = value; }

        }
        public Type2 Value
        {
            get { return _value; }
            set { _value = value; }
        }

        #endregion

        #region Constructors

        public ConfigurationItem(Type1 key, Type2 value)
        {
            _key = key;
            _value = value;
        }
        /// <summary>
        /// Parameterless constructor that XmlSerializer uses to create each pair before it sets Key
        /// and Value.
        /// </summary>
        public ConfigurationItem()
        {
        }

        #endregion

    }

}
