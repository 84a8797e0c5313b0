/*
 * Builds a WCF channel factory for contract T whose endpoint comes from a separate config file.
 * The constructor stores the file path and endpoint name and lets the base create an endpoint
 * without reading application config. ApplyEndpoint then opens the file, finds the named client
 * endpoint, and sets the binding and address on that endpoint. CreateBinding turns the endpoint's
 * binding name and optional binding configuration into a binding instance. Both fields must be set
 * before ApplyEndpoint runs, because the empty ApplyConfiguration override leaves all endpoint
 * setup to it.
 */
using System;
using System.Configuration;
using System.ServiceModel;
using System.ServiceModel.Channels;
using System.ServiceModel.Configuration;

namespace BMCMS.Common
{
    /// <summary>
    /// A channel factory whose client endpoint (address, binding and binding configuration) is read
    /// from a configuration file of its own rather than from the application's configuration.
    /// </summary>
    public class CustomClientChannel<T> : ChannelFactory<T>
    {
        private readonly string _configurationPath;
        private readonly string _endpointConfigurationName;

        public CustomClientChannel(string endpointConfigurationName, string configurationPath)
            : base(typeof(T))
        {
            _configurationPath = configurationPath;
            _endpointConfigurationName = endpointConfigurationName;
            // Passing a null configuration name gives the factory an Endpoint for typeof(T); the
            // empty override means nothing is read here, so Binding and Address stay unset until
            // ApplyEndpoint fills them.
            InitializeEndpoint((string)null, null);
            ApplyEndpoint();
        }

        /// <summary>Endpoint, binding and binding configuration come from the file in ApplyEndpoint.</summary>
        protected override void ApplyConfiguration(string configurationName)
        {
        }

        private void ApplyEndpoint()
        {
            // Checked first so that a wrong path is reported as a missing file rather than as a
            // missing endpoint.
            if (!System.IO.File.Exists(_configurationPath))
                throw new ConfigurationErrorsException("Client configuration file not found: " + _configurationPath);

            var fileMap = new ExeConfigurationFileMap { ExeConfigFilename = _configurationPath };
            Configuration config = ConfigurationManager.OpenMappedExeConfiguration(fileMap, ConfigurationUserLevel.None);
            ServiceModelSectionGroup serviceModel = ServiceModelSectionGroup.GetSectionGroup(config);

            ChannelEndpointElement selected = null;
            // Names are compared with ==, so matching is case-sensitive and the first endpoint
            // with the name wins.
            foreach (ChannelEndpointElement endpoint in serviceModel.Client.Endpoints)
            {
                if (endpoint.Name == _endpointConfigurationName)
                {
                    selected = endpoint;
                    break;
                }
            }
            if (selected == null)
                throw new ConfigurationErrorsException("No client endpoint named '" + _endpointConfigurationName + "' in " + _configurationPath);

            // Example: an endpoint with binding "basicHttpBinding" and bindingConfiguration
            // "Secure" yields a new BasicHttpBinding with the Secure element's settings applied.
            Endpoint.Binding = CreateBinding(selected.Binding, selected.BindingConfiguration, serviceModel);
            Endpoint.Address = new EndpointAddress(selected.Address);
        }

        private static Binding CreateBinding(string bindingName, string bindingConfiguration, ServiceModelSectionGroup serviceModel)
        {
            foreach (BindingCollectionElement collection in serviceModel.Bindings.BindingCollections)
            {
                if (collection.BindingName != bindingName)
                    continue;

                // The section's binding type is created with its parameterless constructor, so it
                // starts with default settings.
                var binding = (Binding)Activator.CreateInstance(collection.BindingType);
                // An empty bindingConfiguration keeps those defaults; a named one that is not
                // found throws instead of quietly using defaults.
                if (!string.IsNullOrEmpty(bindingConfiguration))
                {
                    foreach (IBindingConfigurationElement element in collection.ConfiguredBindings)
                    {
                        if (element.Name == bindingConfiguration)
                        {
                            element.ApplyConfiguration(binding);
                            return binding;
                        }
                    }
                    throw new ConfigurationErrorsException("No binding configuration named '" + bindingConfiguration + "' for " + bindingName);
                }
                return binding;
            }
            // Reached when no binding collection in the file has this name.
            throw new ConfigurationErrorsException("Unknown binding: " + bindingName);
        }
    }
}
