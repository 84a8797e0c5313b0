using System;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using BenchmarkWeb.Application;
using RenreTia.Tests;

namespace BenchmarkWeb.Tests
{
    /// <summary>
    /// A request to the started site whose session holds a signed-in user and a connection string to the fake SQL
    /// Server on 127.0.0.1 (Current.ConnectionInfo takes the session's UserConnectionString first), so the 016
    /// services the site builds read and write there.
    /// </summary>
    internal sealed class SiteDatabase : IDisposable
    {
        public FakeSqlServer Server { get; }

        /// <param name="server">the fake server to use (a court database's), else a new one</param>
        public SiteDatabase(int partyId, int userRoleId, string url = "http://localhost/Home.aspx", FakeSqlServer server = null)
        {
            Server = server ?? new FakeSqlServer();
            _ownServer = server == null;
            Site.Request(url);
            Site.Cached("Current.CountyKey", "TEST");
            HttpContext.Current.Session["UserConnectionString"] = Server.ConnectionString;
            Current.User = new CurrentUser { PartyId = partyId, UserRoleId = userRoleId };
        }

        private int _built;
        private readonly bool _ownServer;

        /// <summary>The controller as the site's container builds it, running in this request.</summary>
        public T Controller<T>() where T : System.Web.Mvc.Controller
        {
            T controller = Site.Run(DataAccess.GetController<T>());
            _built = Server.Calls.Count;
            return controller;
        }

        /// <summary>
        /// The statements the controller sent once built, in order (a procedure as "EXEC name"), leaving out the court
        /// types' presentations that the container reads for each 016 service it makes.
        /// </summary>
        public List<FakeSqlServer.SqlCall> Calls => Server.Calls.Skip(_built).Where(c => c.Text != "EXEC Web_GetCourtTypePresentations").ToList();

        public List<string> Sql => Calls.Select(c => c.Text).ToList();

        /// <summary>The site's connection (kept in application state) is made again from its settings by the next request.</summary>
        public void Dispose()
        {
            HttpContext.Current.Application["ConnectionInfo"] = null;
            if (_ownServer)
                Server.Dispose();
        }
    }
}
