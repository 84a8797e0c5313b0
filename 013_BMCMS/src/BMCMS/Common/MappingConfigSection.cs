/*
 * Declares the CustomMappings section as a collection of To/From pairs, both required and keyed by
 * To. Reading the section through ConfigurationManager yields one MappingElement for each add
 * entry.
 */
using System.Configuration;

namespace BMCMS
{
    /// <summary>
    /// The "CustomMappings" configuration section: text found in a searched case number (To) and the
    /// text it is searched under (From).
    /// &lt;CustomMappings&gt;&lt;Mappings&gt;&lt;add To="..." From="..." /&gt;&lt;/Mappings&gt;&lt;/CustomMappings&gt;
    /// </summary>
    public class MappingConfigSection : ConfigurationSection
    {
        [ConfigurationProperty("Mappings", IsDefaultCollection = false)]
        [ConfigurationCollection(typeof(MappingCollection))]
        public MappingCollection Mappings
        {
            get { return (MappingCollection)base["Mappings"]; }
        }
    }

    public class MappingCollection : ConfigurationElementCollection
    {
        protected override ConfigurationElement CreateNewElement()
        {
            return new MappingElement();
        }

        protected override object GetElementKey(ConfigurationElement element)
        {
            // Keying on To means a second add with the same To is not kept as a separate entry, so
            // each To maps to a single From.
            return ((MappingElement)element).To;
        }
    }

    public class MappingElement : ConfigurationElement
    {
        [ConfigurationProperty("To", IsRequired = true, IsKey = true)]
        public string To
        {
            get { return (string)this["To"]; }
            set { this["To"] = value; }
        }

        [ConfigurationProperty("From", IsRequired = true)]
        public string From
        {
            get { return (string)this["From"]; }
            set { this["From"] = value; }
        }
    }
}
