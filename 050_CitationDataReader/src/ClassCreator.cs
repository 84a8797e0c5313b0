/*
 * Builds an object by reflection from a text setting. A value "file;TypeName" loads that assembly
 * file from the application's base directory, while a plain type name is looked up in the
 * executing assembly.
 */
using System;
using System.Reflection;
using System.Windows.Forms;

namespace CitationDataReader
{
    public class ClassCreator
    {
       
        public static object CreateNewInstance(string creationInfo)
        {
            // A null or empty setting returns null instead of throwing.
            if (creationInfo == null || creationInfo == "")
            {
                return null;
            }

            Assembly assembly = null;
            string name = string.Empty;

            if (creationInfo.IndexOf(";") > -1)
            {
                string fileName = creationInfo.Split(';')[0];
                // Only the first two ';'-separated parts are used, so text after a second ';' is
                // ignored.
                name = creationInfo.Split(';')[1];
                assembly = Assembly.LoadFile(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, fileName)); // the service's folder (under mono-service StartupPath is mono-service's own)                
            }
            else
            {
                name = creationInfo;
                assembly = Assembly.GetExecutingAssembly();
            }


            // The name must be namespace-qualified and the type needs a public parameterless
            // constructor; CreateInstance returns null when the type is not found.
            return assembly.CreateInstance(name);

        }
        
    }
}
