using System;
using System.Collections.ObjectModel;
using System.ServiceModel;
using System.ServiceModel.Channels;
using System.ServiceModel.Description;
using System.ServiceModel.Dispatcher;

namespace FENRIZA.DistributedServices.Core.ErrorHandlers
{
    /// <summary>
    /// Service behavior that puts the ServiceErrorHandler on every channel dispatcher of the
    /// service, so that an exception the operation did not turn into a fault reaches the client
    /// as FaultException&lt;ServiceError&gt;.
    /// </summary>
    [AttributeUsage(AttributeTargets.Class, AllowMultiple = false)]
    public sealed class ErrorHandlerServiceBehaviorAttribute : Attribute, IServiceBehavior
    {
        public void AddBindingParameters(ServiceDescription serviceDescription, ServiceHostBase serviceHostBase, Collection<ServiceEndpoint> endpoints, BindingParameterCollection bindingParameters)
        {
        }

        public void ApplyDispatchBehavior(ServiceDescription serviceDescription, ServiceHostBase serviceHostBase)
        {
            if (serviceHostBase == null)
                throw new ArgumentNullException("serviceHostBase");
            foreach (ChannelDispatcherBase dispatcherBase in serviceHostBase.ChannelDispatchers)
            {
                var dispatcher = dispatcherBase as ChannelDispatcher;
                if (dispatcher != null)
                    dispatcher.ErrorHandlers.Add(new ServiceErrorHandler());
            }
        }

        public void Validate(ServiceDescription serviceDescription, ServiceHostBase serviceHostBase)
        {
        }
    }

    /// <summary>Turns an unhandled exception into a ServiceError fault.</summary>
    public sealed class ServiceErrorHandler : IErrorHandler
    {
        public bool HandleError(Exception error)
        {
            // Handled: the session is not torn down for an error that became a fault.
            return error != null;
        }

        public void ProvideFault(Exception error, MessageVersion version, ref Message fault)
        {
            if (error == null || error is FaultException)
                return;

            var detail = new ServiceError { ErrorMessage = error.Message };
            var faultException = new FaultException<ServiceError>(detail, new FaultReason(error.Message));
            MessageFault messageFault = faultException.CreateMessageFault();
            fault = Message.CreateMessage(version, messageFault, faultException.Action);
        }
    }
}
