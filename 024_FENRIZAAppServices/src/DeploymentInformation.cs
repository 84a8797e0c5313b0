using System;
using System.Runtime;
using System.Runtime.Remoting;
using System.Collections;
using System.Configuration;
using System.Xml;
using System.Xml.XPath;
using System.Xml.Serialization;


namespace FENRIZA.AppServices
{
	/// <summary>
	/// Maps machines to deployment names read from the deployments configuration section.
	/// </summary>
	public class DeploymentInformation
	{
		// *** Main deployment list of list of machines
		private System.Collections.Hashtable _deployments = new System.Collections.Hashtable();

		// *** Reverse list of deployments and list of machines -> string
		private System.Collections.Hashtable _machines = new System.Collections.Hashtable();

		public DeploymentInformation(System.Xml.XmlNode section) 
		{
			LoadXml(section);
		}

		/// <summary>
		/// This method returns the machines attached to a deployment such as 
		///  development
		///  staging
		///  production
		/// </summary>
		/// <param name="deployment">Deployment name</param>
		/// <returns>Machine names of the deployment</returns>
		public string[] GetMachines(string deployment)
		{
			// Deployment names are stored lowercased, so this lookup ignores case.
			deployment = deployment.ToLower();
			if (!_deployments.ContainsKey(deployment))
				return new string[0];

			return (_deployments[deployment] as ArrayList).ToArray(typeof(string) ) as string[];

		}

		/// <summary>
		/// This method determines based on a machine name the actual
		/// deployment. The name returned reflects the section name:
		/// development
		/// staging
		/// production
		/// </summary>
		/// <param name="machine"></param>
		/// <returns></returns>
		public string GetDeploymentByMachine(string machine)
		{
			// Machine names are stored uppercased; a machine listed under two deployments maps to
			// the last one read.
			return _machines[machine.ToUpper()] as string;

		}


		/// <summary>
		/// Returns an array of available deployment settings.
		/// </summary>
		/// <returns></returns>
		public string[] Deployments
		{
			get
			{ 
				// Order follows the Hashtable, not the configuration file.
				string[] deps = new string[_deployments.Keys.Count];		
				int count = 0;
				foreach(string dep in _deployments.Keys) 
				{
					deps[count] = dep;
					count++;
				}

				return deps;
			}
		}
		
		private void LoadXml(System.Xml.XmlNode section) 
		{
			// Only _deployments is cleared; _machines keeps entries from an earlier load.
			_deployments.Clear();

			// *** Retrieve all deployments
			XPathNodeIterator deployments = section.CreateNavigator().Select("./deployment");

			// *** For each deployment find all attached machines
			while(deployments.MoveNext())
			{
				// The machine map keeps this name's original casing, while the deployment table
				// uses the lowercased form.
				string deployment = deployments.Current.GetAttribute("name","");

				// *** Select each machine
				ArrayList machines = new ArrayList();

				// *** Pull all machines
				XPathNodeIterator machineElements = deployments.Current.Select("./machine");			
				while(machineElements.MoveNext())
				{
					string machineName = machineElements.Current.GetAttribute("name","").ToUpper();
					machines.Add(machineName);

					// *** Write the reverse lookup Machine->Deployment
					_machines[machineName] = deployment;
				}

				// *** Store a deployment entry -> machine[] reference
				// *** In a hashtable
				_deployments[deployment.ToLower()] = machines;
			}
		}
	} // DeploymentInformation
	
	/// <summary>
	/// This class provide the ConfigurationSectionHandler interface and returns a
	/// DeploymentInformation class from the XML configuration element.
	/// </summary>
	public class DeploymentInformationSectionHandler : System.Configuration.IConfigurationSectionHandler
	{
		public DeploymentInformationSectionHandler()
		{
		}

		public object Create(object parent, object configContext, System.Xml.XmlNode section)
		{
			return new DeploymentInformation(section);
		}
	} // Class DeploymentInformationSectionHandler

}
