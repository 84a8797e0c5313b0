/*
 * User-control code-behind whose only member is an empty Page_Load handler.
 */
using System;

namespace BenchmarkWeb.Views.Shared
{
    public class SearchCase : System.Web.UI.UserControl
    {
        protected void Page_Load(object sender, EventArgs e)
        {

        }
    }
}
