// Stand-in for DevExpress.Web.Mvc.DevExpressHelper (DevExpress, commercial, not served). The site sets the theme's base
// colour per request; there are no DevExpress controls here to paint, so the colour is kept for the request.
using System.Web;

namespace DevExpress.Web.Mvc
{
    public static class DevExpressHelper
    {
        private const string Key = "DevExpress.GlobalThemeBaseColor";
        private static string applicationColor;

        /// <summary>The base colour of the theme: per request when there is one, else for the application.</summary>
        public static string GlobalThemeBaseColor
        {
            get
            {
                var context = HttpContext.Current;
                return context != null && context.Items.Contains(Key) ? (string)context.Items[Key] : applicationColor;
            }
            set
            {
                var context = HttpContext.Current;
                if (context != null)
                    context.Items[Key] = value;
                else
                    applicationColor = value;
            }
        }
    }
}
