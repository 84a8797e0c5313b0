// XML serialization of provider records (case lists, submissions).
using System;
using System.IO;
using System.Xml.Serialization;

namespace BMCreditCardInterface
{
    public static class Serializer
    {
        /// <summary>Serializes obj as the given type with XmlSerializer; Nothing gives "".</summary>
        public static string SerializeResponse(object obj, Type type)
        {
            if (obj == null) return string.Empty;
            XmlSerializer ser = new XmlSerializer(type);
            using (StringWriter writer = new StringWriter())
            {
                ser.Serialize(writer, obj);
                return writer.ToString();
            }
        }
    }
}
