/*
 * Builds a cGlobal bound to the configured database, loads the setting group named in
 * configuration, and logs a user into its data layer; Dispose releases that data layer.
 */
using Microsoft.Extensions.Configuration;
using System;
using System.Linq;
using FENRIZA.Court.Business;

namespace Benchmark.Application.MainModule
{
    public class GlobalService : IDisposable
    {
        public cGlobal Globals { get; }

        public GlobalService(IConfiguration configuration)
        {
            var partyId = configuration.GetValue<int>("PartyID");
            var bmConnString = configuration.GetConnectionString("BenchmarkMainModuleUnitOfWork");

            Globals = new cGlobal();
            Globals.DataLayer = new CourtDataLayer(true, bmConnString);
            Globals.Load(configuration.GetValue<string>("SettingGroup"));

            var jsSvc = Globals.Services.GetByServiceName("Jail Web Service");
            // The login comes first from the UserLogin setting of the "Jail Web Service" service;
            // any missing step in that chain yields null.
            var jsUser = jsSvc?.ServiceSettings?.FirstOrDefault(x => string.Equals(x.SettingName, "UserLogin"));
            var userLogin = jsUser?.SettingValue;

            // GetValue<int> gives 0 when PartyID is absent, which skips the fallback to the
            // matching party user.
            if (string.IsNullOrWhiteSpace(userLogin) && partyId > 0)
            {
                var partyUser = Globals.PartyUsers.FirstOrDefault(x => x.PartyID == partyId);
                if (partyUser != null)
                    userLogin = partyUser.UserLogin;
            }

            // With no login found, the data layer is left without a logged-in user.
            if (!string.IsNullOrWhiteSpace(userLogin))
            {
                Globals.DataLayer.LoginUser(userLogin);
            }
        }

        #region IDisposable Support
        private bool disposedValue = false;

        protected virtual void Dispose(bool disposing)
        {
            // The flag makes repeat calls do nothing, so the data layer is disposed only once.
            if (!disposedValue)
            {
                if (disposing)
                {
                    Globals.DataLayer.Dispose();
                }

                disposedValue = true;
            }
        }

        public void Dispose()
        {
            Dispose(true);
        }
        #endregion
    }
}
