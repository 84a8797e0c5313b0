/*
 * Builds an object from a text spec: "file;TypeName" loads that assembly file from the
 * application's startup folder, while a bare type name is looked up in the running assembly. Null
 * or empty input gives null.
 */
using System;
using System.Reflection;
using System.Windows.Forms;
using CitationDataReader;
using BMJailInterface;
using RalvaTor;

namespace EvmeRel
{
	public class ClassCreator
	{
		public static object CreateNewInstance(string creationInfo)
		{
			if (creationInfo is null || creationInfo == "") {
				return null;
			} else {
				Assembly assembly = null;
				string className = string.Empty;
				if (creationInfo.IndexOf(";") > -1) {
					string assemblyName = creationInfo.Split(';')[0];
					className = creationInfo.Split(';')[1];
					assembly = Assembly.LoadFile(Application.StartupPath + @"\" + assemblyName);
				} else {
					className = creationInfo;
					assembly = Assembly.GetExecutingAssembly();
				}
				return assembly.CreateInstance(className);
			}
		}
	}
}
