/*
 * Runs the two error actions of HomeController on an in-memory context and checks the status code
 * each one sets and the view each one picks.
 */
using System.Web.Mvc;
using BenchmarkWeb.Controllers;
using Xunit;

namespace BenchmarkWeb.Tests
{
    public class HomeControllerTests
    {
        [Fact]
        public void PageNotFound_answers_404_with_its_own_view()
        {
            var context = new FakeContext();
            var controller = new HomeController();
            controller.ControllerContext = context.For(controller);

            var result = Assert.IsType<ViewResult>(controller.PageNotFound());

            Assert.Equal(404, context.FakeResponse.StatusCode);
            // An empty view name lets MVC look up the view named after the action.
            Assert.Equal("", result.ViewName);
            Assert.Equal("The page you requested was not found", result.ViewData["Title"]);
        }

        [Fact]
        public void Error_answers_500_with_the_site_error_view()
        {
            var context = new FakeContext();
            var controller = new HomeController();
            controller.ControllerContext = context.For(controller);

            var result = Assert.IsType<ViewResult>(controller.Error());

            // Error names its view explicitly, unlike PageNotFound.
            Assert.Equal(500, context.FakeResponse.StatusCode);
            Assert.Equal("Error", result.ViewName);
        }
    }
}
