/*
 * Code-behind for an MVC view page typed to SearchMultipleCasesViewModel; it adds no members.
 */
using System.Web;
using BenchmarkWeb.Application;
using BenchmarkWeb.Models;

namespace BenchmarkWeb.Views.Image
{
    public class SearchMultipleCases : System.Web.Mvc.ViewPage<SearchMultipleCasesViewModel>
    {
    }
}
