using System;
using System.ServiceModel;

namespace FENRIZA.Utilities.WebServices
{
   /// <summary>
   /// Runs an action against a WCF client, closing the client afterwards or
   /// aborting it when the call failed.
   /// </summary>
   /// <example>
   ///   FENRIZA.Utilities.WebServices.Static.Using&lt;MyServiceClient&gt;(
   ///      client => client.SendMessage(msg)
   ///    );
   /// </example>
   /// <remarks>
   /// Utility coding adhoc implementations and recipes for WCF clients.
   /// </remarks>
   public static class Static
   {
      public static void Using<TService>(Action<TService> action)
         where TService : ICommunicationObject, IDisposable, new()
      {
         var service = new TService();
         var success = false;
         try
         {
            action(service);

            if (service.State != CommunicationState.Faulted)
            {
               service.Close();
               success = true;
            }
         }
         finally
         {
            if (!success)
            {
               service.Abort();
            }
         }
      }

      public static void Using<TService>(
         string endpointConfigurationName,
         Action<TService> action)
         where TService : ICommunicationObject, IDisposable
      {
         var service = (TService)Activator.CreateInstance(
            typeof(TService),
            endpointConfigurationName);

         var success = false;
         try
         {
            action(service);

            if (service.State != CommunicationState.Faulted)
            {
               service.Close();
               success = true;
            }
         }
         finally
         {
            if (!success)
            {
               service.Abort();
            }
         }
      }
   }
}
