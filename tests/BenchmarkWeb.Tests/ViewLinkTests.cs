/*
 * Scans every view file of the web project for links and forms that target Url.Action, and checks
 * each one against the controller assembly by reflection. The matching action, by name or
 * ActionName, must accept the verb. A GET form must not send id in its query string. Anti-forgery
 * validation needs a token in the form. Every field or route value must match a parameter or a
 * property of a parameter's type. Faults are gathered and reported together, and the scan must
 * find more than 500 targets.
 */
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text.RegularExpressions;
using System.Web.Mvc;
using Xunit;

namespace BenchmarkWeb.Tests
{
    public class ViewLinkTests
    {
        // A link, or a form up to its end, whose target is Url.Action("Action", "Controller"[, new { values }]).
        private static readonly Regex Target = new Regex(
            "<(?<tag>a|form)\\b(?<attrs>[^>]*?)(?:href|action)=\"[^\"]*?Url\\.Action\\(\"(?<action>\\w+)\", \"(?<controller>\\w+)\"(?:, new \\{(?<values>.*?)\\})?\\)(?<rest>[^>]*)>(?=(?<body>(?:(?!</form>).)*))",
            RegexOptions.Singleline);

        [Fact]
        public void Every_link_and_form_of_the_views_reaches_an_action_that_takes_its_verb_and_its_values()
        {
            // Climbs from the test output folder to the first ancestor that holds the web
            // project's views.
            string views = AppDomain.CurrentDomain.BaseDirectory;
            while (!Directory.Exists(Path.Combine(views, "026_BenchmarkWeb/src/Views"))) views = Path.GetDirectoryName(views.TrimEnd('/'));
            views = Path.Combine(views, "026_BenchmarkWeb/src/Views");
            var site = typeof(BenchmarkWeb.Controllers.HomeController).Assembly;
            var faults = new System.Collections.Generic.List<string>();
            int count = 0;

            // Only markup files are read, and every match in a file counts as one target.
            foreach (string file in Directory.GetFiles(views, "*.*", SearchOption.AllDirectories).Where(f => Regex.IsMatch(f, "\\.(cshtml|aspx|ascx|Master)$")))
            foreach (Match m in Target.Matches(File.ReadAllText(file)))
            {
                count++;
                bool form = m.Groups["tag"].Value == "form";
                // POST only when method="post" appears among the attributes before the target;
                // links and other forms count as GET.
                string verb = form && m.Groups["attrs"].Value.Contains("method=\"post\"") ? "POST" : "GET";
                // A form's fields are the name attributes in its body up to </form>; a link's are
                // its route value names, so new { id = x } gives id.
                string[] fields = form
                    ? Regex.Matches(m.Groups["body"].Value, "name=\"(\\w+)\"").Cast<Match>().Select(f => f.Groups[1].Value).ToArray()
                    : Regex.Matches(m.Groups["values"].Value, "(\\w+) =").Cast<Match>().Select(f => f.Groups[1].Value).ToArray();
                // Labels each fault as folder/file, then the verb and Controller/Action.
                string where = Path.GetFileName(Path.GetDirectoryName(file)) + "/" + Path.GetFileName(file) + ": " + verb + " " + m.Groups["controller"] + "/" + m.Groups["action"];

                // The controller type is looked up ignoring case, and null is returned rather than
                // thrown when it is missing.
                var controller = site.GetType("BenchmarkWeb.Controllers." + m.Groups["controller"] + "Controller", false, true);
                // First public method whose ActionName, or else its own name, matches ignoring
                // case, and whose selector attributes all accept the verb: AcceptVerbs by its
                // list, the others by the type name HttpGet or HttpPost. A method with no
                // selectors accepts any verb.
                var action = controller?.GetMethods(BindingFlags.Public | BindingFlags.Instance).FirstOrDefault(a =>
                    string.Equals(a.GetCustomAttribute<ActionNameAttribute>()?.Name ?? a.Name, m.Groups["action"].Value, StringComparison.OrdinalIgnoreCase)
                    && a.GetCustomAttributes().OfType<ActionMethodSelectorAttribute>().All(p => p is AcceptVerbsAttribute v
                        ? v.Verbs.Contains(verb) : p.GetType().Name.Equals("Http" + verb + "Attribute", StringComparison.OrdinalIgnoreCase)));
                if (action == null) { faults.Add(where + ": no action takes the verb"); continue; }

                // The route's default id ("") is read before the query string: a typed id goes in the path or is posted.
                if (form && verb == "GET" && fields.Contains("id") && !m.Groups["rest"].Value.Contains("/' + this.elements.id.value")) faults.Add(where + ": id in the query string meets the route's default first");
                // Validation counts whether it is set on the action or on its controller.
                bool validates = action.GetCustomAttribute<ValidateAntiForgeryTokenAttribute>() != null || controller.GetCustomAttribute<ValidateAntiForgeryTokenAttribute>() != null;
                if (validates && !(form && m.Groups["body"].Value.Contains("AntiForgeryToken()"))) faults.Add(where + ": no anti-forgery token");
                // Accepted names are each parameter's name plus the property names of its type,
                // which covers binding a form into a model class.
                var names = action.GetParameters().SelectMany(p => new[] { p.Name }.Concat(p.ParameterType.GetProperties().Select(q => q.Name)));
                // The anti-forgery token's own field is skipped, and names are compared ignoring
                // case.
                foreach (string field in fields.Where(f => f != "__RequestVerificationToken" && !names.Contains(f, StringComparer.OrdinalIgnoreCase)))
                    faults.Add(where + ": " + field + " reaches no parameter");
            }

            // Requiring over 500 targets catches a regex or a views path that matches nothing,
            // which would otherwise pass with no faults.
            Assert.True(count > 500, count + " targets");
            // Every fault goes into one message, so a single run lists them all.
            Assert.True(faults.Count == 0, string.Join("\n", faults));
        }
    }
}
