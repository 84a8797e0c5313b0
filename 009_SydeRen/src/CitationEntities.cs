using System.Collections.Generic;
using System.IO;

namespace SydeRen
{
    /// <summary>
    /// A collection of citations that can be written to or read from XML.
    /// </summary>
    public class CitationEntities
    {
        public CitationEntities()
        {
            this.Citations = new List<CitationEntity>();
        }
        public List<CitationEntity> Citations { get; set; }

        public string ToXML()
        {
            return Serializer.SerializeResponse(this, this.GetType());
        }
        /// <summary>
        /// Uses the same temp-file-then-move steps as the bond save; a file already at the target
        /// is removed first, so saving to the same path again replaces it.
        /// </summary>
        public void SaveToXML(string file)
        {
            string xml = this.ToXML();

            string tempFile = System.IO.Path.Combine(
                       System.IO.Path.GetTempPath(),
                           System.IO.Path.GetRandomFileName());
            // Unlike the bond save, a write failure here is not wrapped, so the exception does not
            // name the temp path.
            System.IO.File.WriteAllText(tempFile, xml);

            if (System.IO.File.Exists(file))
            {
                System.IO.File.Delete(file);
            }
            System.IO.File.Move(tempFile, file);

            try
            {
                System.IO.File.Delete(tempFile);
            }
            catch
            {
            }
        }

        public static CitationEntities LoadXML(string xml)
        {
            return Serializer.DeserializeResponse<CitationEntities>(xml);
        }
        public static CitationEntities LoadXMLFromFile(string file)
        {
            return CitationEntities.LoadXML(System.IO.File.ReadAllText(file));
        }

    }
}
