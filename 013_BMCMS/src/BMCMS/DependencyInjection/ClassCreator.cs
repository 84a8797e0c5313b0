/*
 * Builds objects by name for the factories. The creation string is either a type name in this
 * assembly, or "file;type", which names an assembly file in the application folder or its bin
 * folder. The constructor is chosen by its parameter types, and its arguments come from app
 * settings or from the business connection.
 */
using System;
using System.Web;
using BMCMS.Common;
using FENRIZA.AppServices;
using System.IO;
using System.Web.Script.Serialization;
using System.Reflection;


namespace BMCMS.DependencyInjection
{
    public class ClassCreator
    {
        public static object CreateNewInstance(string creationInfo)
        {
            if (creationInfo == null || creationInfo == "")
            {
                return null;
            }

            Assembly assembly = null;
            string typename = string.Empty;

            // Example: "Lib.dll;Lib.CaseStore, Lib" loads Lib.dll and looks up type
            // "Lib.CaseStore"; any text after a comma in the type part is dropped.
            if (creationInfo.IndexOf(";") > -1)
            {
                string assemblyName = creationInfo.Split(';')[0];
                typename = creationInfo.Split(';')[1];
                if (typename.IndexOf(",") > -1)
                {
                    typename = typename.Split(',')[0];
                }

                string binPath = UtiltyMethods.GetApplicationPath();
                if (!binPath.EndsWith("\\"))
                {
                    binPath += "\\";
                }
                // The file is looked for in the application folder first; only if it is not there
                // is bin\ appended to the path.
                if (!File.Exists(binPath + assemblyName))
                {
                    binPath += "bin\\";
                }
                assemblyName = binPath + assemblyName;
                assembly = Assembly.LoadFile(assemblyName);
            }
            else
            {
                typename = creationInfo;
                assembly = Assembly.GetExecutingAssembly();
            }

            Type ty = assembly.GetType(typename);

            // Constructors are tried in order. A (string) constructor gets the connection string,
            // and a (string, int) constructor gets the connection string and a command timeout.
            // Otherwise the type is built from the connection info, a new CurrentUser and
            // BenchmarkServices.Cache.
            ConstructorInfo constructor = ty.GetConstructor(new Type[] { typeof(string) });

            if (constructor != null)
            {
                return constructor.Invoke(new string[] { AppSetting.AsString("ConnectionString") } );
            }
            else
            {
                constructor = ty.GetConstructor(new Type[] { typeof(string), typeof(int) });
                if (constructor == null)
                {
                    // Benchmark.Data's classes are built for the connection, the service's user and the cache.
                    return Activator.CreateInstance(ty, BusinessActions.GetConnection(), new CurrentUser(), BenchmarkServices.Cache);
                }

                // Default timeout of 300, replaced only when a "CommandTimeout" setting exists.
                var commandTimeout = 300;

                if (AppSetting.Exists("CommandTimeout"))
                {
                    commandTimeout = AppSetting.AsInt("CommandTimeout");
                }

                return constructor.Invoke(new object[] { AppSetting.AsString("ConnectionString"), commandTimeout });
            }

        }
    }
}
