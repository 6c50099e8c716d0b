/*
 * Key/value pair for document-processing settings. DocumentConfigurationHelper reads and writes
 * lists of these with string keys and values.
 */
using System;
using System.Xml.Serialization;


namespace EVDARIA.DocumentConfiguration
{
    /// <summary>
    /// The XmlType name sets the element name each pair gets in the serialized list.
    /// </summary>
    [XmlType(TypeName="DocumentConfigurationItem")]
    [Serializable()]
    public class DocumentConfigurationItem<KeyType, ValueType>
    {

        #region Fields

        KeyType _key;
        ValueType _value;

        #endregion

        #region Properties

        public KeyType Key
        {
            get { return _key; }
            set { _key = value; }

        }
        public ValueType Value
        {
            get { return _value; }
            set { _value = value; }
        }

        #endregion

        #region Constructors

        public DocumentConfigurationItem(KeyType key, ValueType value)
        {
            _key = key;
            _value = value;
        }
        /// <summary>
        /// Needed by XmlSerializer, which creates each pair empty and then sets Key and Value.
        /// </summary>
        public DocumentConfigurationItem()
        {
        }

        #endregion

    }

}
