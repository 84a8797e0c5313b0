using System;
using System.IO;
using System.Text;
using System.Xml;
using System.Xml.Serialization;

namespace FENRIZA.Shared.Serialization
{
    /// <summary>XmlSerializer to and from strings: UTF-8 XML out, and null back for text that is not the type's XML.</summary>
    public static class FENRIZAXmlSerialization
    {
        /// <summary>The object as UTF-8 XML (with declaration), written with the given namespaces (none: the serializer's own).</summary>
        public static string Serialize<T>(T value, XmlSerializerNamespaces namespaces)
        {
            return Write(new XmlSerializer(typeof(T)), value, namespaces);
        }

        public static string SerializeUtf8(object value, XmlSerializerNamespaces namespaces)
        {
            return Write(new XmlSerializer(value.GetType()), value, namespaces);
        }

        private static string Write(XmlSerializer serializer, object value, XmlSerializerNamespaces namespaces)
        {
            using (MemoryStream ms = new MemoryStream())
            {
                using (XmlWriter writer = XmlWriter.Create(ms, new XmlWriterSettings { Encoding = new UTF8Encoding(false), Indent = true }))
                {
                    if (namespaces == null)
                        serializer.Serialize(writer, value);
                    else
                        serializer.Serialize(writer, value, namespaces);
                }
                return Encoding.UTF8.GetString(ms.ToArray());
            }
        }

        /// <summary>The object the XML describes; default(T) (null) when the text is empty or cannot be read as T.</summary>
        public static T Deserialize<T>(string xml)
        {
            if (string.IsNullOrWhiteSpace(xml))
                return default(T);
            try
            {
                using (StringReader reader = new StringReader(xml))
                using (XmlReader xmlReader = XmlReader.Create(reader, new XmlReaderSettings { DtdProcessing = DtdProcessing.Prohibit }))
                    return (T)new XmlSerializer(typeof(T)).Deserialize(xmlReader);
            }
            catch (InvalidOperationException)
            {
                return default(T);
            }
            catch (XmlException)
            {
                return default(T);
            }
        }
    }
}
