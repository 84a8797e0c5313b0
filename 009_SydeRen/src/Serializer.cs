/*
 * Converts objects to XML text and back with XmlSerializer. Deserialization turns any failure into
 * default(T), which is null for classes. TransformOneClassToAnother chains the two to copy one
 * object's XML into a new object of another type.
 */
using System;
using System.IO;
using System.Text;
using System.Xml;

using System.Xml.Serialization;

namespace SydeRen
{
    public class Serializer
    {
        public static string SerializeResponse(object response, Type type)
        {
            string xml = string.Empty;
            using (MemoryStream memoryStream = new MemoryStream())
            {
                var xmls = new XmlSerializer(type);
                xmls.Serialize(memoryStream, response);
                xml = Encoding.ASCII.GetString(memoryStream.ToArray());
            }
            return xml;
        }

        public static T DeserializeResponse<T>(string xml)
        {
            System.Xml.XmlTextReader xtr = null;
            try
            {
                var mapping = new XmlSerializer(typeof(T));
                xtr = new System.Xml.XmlTextReader(new StringReader(xml));
                // With no resolver, external resources referenced by the XML are not fetched while
                // reading.
                xtr.XmlResolver = null;
                return (T)mapping.Deserialize(xtr);
            }
            catch (Exception)
            {
            }
            finally
            {
                xtr = null;
            }
            // Reached only after an exception, so callers cannot tell bad XML from any other
            // failure.
            return default(T);
        }

        public static T TransformOneClassToAnother<T, T2>(T2 inClass) where T : new()
        {
            string xml = SerializeResponse(inClass, inClass.GetType());
            T newClass = new T();
            // Succeeds only when T2's XML matches what T expects, including the root element name;
            // otherwise the result is default(T).
            return DeserializeResponse<T>(xml);
        }
    }
}
