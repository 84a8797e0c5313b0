/*
 * Builds the site's SimpleInjector container with no reachable database. Controllers and DAL lists
 * resolve, but resolving CourtTypePresentations fails with an ActivationException that wraps a
 * SqlException, so the database is first touched when that service is built.
 */
using System.Data.SqlClient;
using Benchmark.Core;
using BenchmarkWeb.Application;
using BenchmarkWeb.Controllers;
using SimpleInjector;
using Xunit;

namespace BenchmarkWeb.Tests
{
    public class ContainerTests
    {
        [Fact]
        public void The_container_is_built_without_the_database_and_a_service_that_reads_it_fails_at_that_call()
        {
            var container = Site.Container;
            Site.Request();

            Assert.NotNull(DataAccess.GetController<HomeController>());
            Assert.IsType<Benchmark.Data.dalCourtType>(Assert.Single(DataAccess.GetDAL<ICourtType>()));

            var error = Assert.Throws<ActivationException>(() => container.GetInstance<CourtTypePresentations>());
            Assert.IsAssignableFrom<SqlException>(error.InnerException);
        }
    }
}
