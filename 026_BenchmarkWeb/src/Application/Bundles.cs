/*
 * Registers the site's script and style bundles with ASP.NET Web Optimization. RegisterBundles
 * turns optimizations on and rebuilds the ignore list. AddMasterBundle then adds five script
 * bundles and four style bundles through the AddJsBundle and AddCssBundle extension helpers.
 * Script bundles get a JsMinify transform. Each style file is included with
 * CssRewriteUrlTransformWrapper, which rewrites its relative url() references against its own
 * folder before CssMinify runs over the combined text. The name passed to each helper is the
 * virtual URL that pages request.
 */
using System;
using System.Text.RegularExpressions;
using System.Web;
using System.Web.Optimization;
using BenchmarkWeb.Security;

namespace BenchmarkWeb.Application
{
    public static class Bundles
    {
        /// <summary>
        /// The ignore list is reset and refilled before any bundle is added, so only those patterns
        /// apply when the bundles resolve their files.
        /// </summary>
        public static void RegisterBundles(BundleCollection bundles)
        {
            // Forces bundling and minification even when the site runs with debug compilation, so
            // pages always receive the combined, minified files instead of one tag per source
            // file.
            BundleTable.EnableOptimizations = true;
            // Clearing drops the library's built-in ignore patterns, so only the three added by
            // AddDefaultIgnorePatterns remain.
            bundles.IgnoreList.Clear();
            AddDefaultIgnorePatterns(bundles.IgnoreList);
            AddMasterBundle(bundles);


        }

        /// <summary>
        /// Despite the name, this registers every bundle, scripts first and styles second, and each
        /// helper call adds exactly one bundle.
        /// </summary>
        private static void AddMasterBundle(BundleCollection bundles)
        {
            AddMasterJs(bundles);
            AddPdfJs(bundles);
            AddCalendarJs(bundles);
            AddDataTablesJs(bundles);
            AddCourtDocketCasesJs(bundles);

            AddMasterCss(bundles);
            AddCalendarCss(bundles);
            AddDataTablesCss(bundles);
            AddCourtDocketCasesCss(bundles);
        }


        /// <summary>
        /// The date picker, time picker and multi-date picker files here also appear in the court
        /// docket cases bundle, so a page that references both bundles loads them twice.
        /// </summary>
        private static void AddCalendarJs(BundleCollection bundles)
        {
            bundles.AddJsBundle(
                            "~/Scripts/bundles/calendar",
                            "~/Content/fullcalendar/moment.min.js",
                            "~/Scripts/date.js/date.js",
                            "~/Content/fullcalendar/v3/fullcalendar.js",
                            "~/Content/bootstrap-datepicker/js/bootstrap-datepicker.js",
                            "~/Content/bootstrap-timepicker/js/bootstrap-timepicker.js",
                            "~/Scripts/CourtDocket/calendar.js",
                            "~/Scripts/jquery-ui.multidatespicker/jquery-ui.multidatespicker.js",
                            "~/Scripts/jquery-appear/jquery.appear.js");
        }

        private static void AddPdfJs(BundleCollection bundles)
        {
            bundles.AddJsBundle(
                            "~/Scripts/bundles/pdfjs",
                            "~/Scripts/mozilla-pdf.js/2.5.207/pdf.js",
                            "~/Scripts/kinetic.js/kinetic-v4.5.4.min.js");
        }


        private static void AddDataTablesJs(BundleCollection bundles)
        {
            bundles.AddJsBundle(
                            "~/Scripts/bundles/dataTables",
                            "~/Content/datatables/1.10.18/datatables.min.js");
        }

        private static void AddCourtDocketCasesJs(BundleCollection bundles)
        {
            // The DataTables file at the end is the same file the dataTables bundle serves.
            bundles.AddJsBundle(
                            "~/Scripts/bundles/courtdocketcases",
                            "~/Scripts/jquery-ui.multidatespicker/jquery-ui.multidatespicker.js",
                            "~/Content/bootstrap-datepicker/js/bootstrap-datepicker.js",
                            "~/Content/bootstrap-timepicker/js/bootstrap-timepicker.js",
                            "~/Scripts/moment.js/moment.js",
                            "~/Scripts/CourtDocket/cases.js", 
                            "~/Content/datatables/1.10.18/datatables.min.js");
        }



        private static void AddMasterJs(BundleCollection bundles)
        {
            // Site-wide scripts; date.js and moment.js here also appear in the calendar and court
            // docket cases bundles respectively.
            bundles.AddJsBundle(
                            "~/Scripts/bundles/master",
                            "~/Scripts/jquery-ui-1.10.1.js",
                            "~/Scripts/modernizr.custom.js",
                            "~/Scripts/jquery.fileupload/jquery.fileupload.js",
                            "~/Scripts/toastr/toastr.min.js",
                            "~/Scripts/jquery.treeview.min.js",
                            "~/Scripts/jquery.cookie.js",
                            "~/Scripts/jqDnR.js",
                            "~/Scripts/jquery.json.min.js",
                            "~/Scripts/json2.js",
                            "~/Scripts/easySlider1.7.js",
                            "~/Scripts/site.js",
                            "~/Scripts/tableSort.js",
                            "~/Scripts/site.user.js",
                            "~/Scripts/print.js",
                            "~/Scripts/DialogBase.js",
                            "~/Scripts/feedback.js",
                            "~/Scripts/jqModal.js",
                            "~/Scripts/date.js/date.js",
                            "~/Scripts/moment.js/moment.js",
                            "~/Scripts/jquery.maskedinput/jquery.maskedinput.min.js",
                            "~/Content/bootstrap/js/bootstrap.js",
                            "~/Content/bootstrap/js/bootstrap-combobox.js",
                            "~/Content/bootstrap/js/bootstrap.benchmarkweb.js",
                            "~/Content/bootstrap/js/jquery.sessionTimeout.js",
                            "~/Content/bootstrap/js/bootstrap-multiselect.js",
                            "~/Scripts/typeahead.js/typeahead.bundle.min.js",
                            "~/Content/select2/select2.min.js",

                            "~/Scripts/jquery.validate/jquery.validate.js",
                            "~/Scripts/vue.js/vue.prod.js",
                            "~/Scripts/vue.js/multiselect/vue-multiselect.min.js",
                            "~/Scripts/vue.js/components.js");
        }
        /// <summary>
        /// Picker styles plus DataTables 1.10.18 styles, while the dataTables style bundle draws
        /// from the dataTables-1.10.12 folder; both end with the same two local table stylesheets.
        /// </summary>
        private static void AddCourtDocketCasesCss(BundleCollection bundles)
        {
            bundles.AddCssBundle(
                "~/Content/bundles/courtdocketcases",
                "~/Content/bootstrap-datepicker/css/datepicker.css",
                "~/Content/bootstrap-timepicker/css/bootstrap-timepicker.min.css",

                "~/Content/datatables/1.10.18/datatables.min.css",
                "~/Content/dataTables/benchmark.css",
                "~/Content/bootstrap/css/bootstrap.benchmarkwebtable.css");
        }
        private static void AddDataTablesCss(BundleCollection bundles)
        {
            bundles.AddCssBundle(
                "~/Content/bundles/dataTables",
                "~/Content/dataTables-1.10.12/css/jquery.dataTables.min.css",
                "~/Content/dataTables-1.10.12/css/fixedColumns.dataTables.min.css",
                "~/Content/dataTables/benchmark.css",
                "~/Content/bootstrap/css/bootstrap.benchmarkwebtable.css");
        }
        private static void AddMasterCss(BundleCollection bundles)
        {
            // The toastr entry steps out of Content with '..', and the URL rewrite is based on the
            // included path, so relative url() targets inside it resolve against the toastr file's
            // own folder, not Content.
            bundles.AddCssBundle(
                            "~/Content/bundles/master",
                            "~/Content/pace/pace.css",
                            "~/Content/ui.custom.css",
                            "~/Content/../Scripts/toastr/toastr.min.css",
                            "~/Content/page.css",
                            "~/Content/slide.css",
                            "~/Content/bootstrap/css/typeahead.js-bootstrap.css",
                            "~/Content/bootstrap/css/bootstrap.css",
                            "~/Content/bootstrap/css/bootstrap.benchmarkweb.css",
                            "~/Content/bootstrap/css/bootstrap-combobox.css",
                            "~/Content/dataTables/DT_bootstrap.css",
                            "~/Content/bootstrap/css/bootstrap-theme.css",
                            "~/Content/select2/select2.css",
                            "~/Content/select2/select2-bootstrap.css",
                            "~/Content/fonts-awsome/css/font-awesome.css",
                            "~/Content/bootstrap/css/sb.css");
        }

        private static void AddCalendarCss(BundleCollection bundles)
        {
            bundles.AddCssBundle("~/Content/bundles/calendar",
           "~/Content/fullcalendar/v3/fullcalendar.css",
           "~/Content/courtDocket/calendar.css",
           "~/Content/bootstrap-datepicker/css/datepicker.css",
           "~/Content/bootstrap-timepicker/css/bootstrap-timepicker.min.css",
           "~/Content/jquery.ui-bootstrap/jquery-ui-1.10.0.custom.css");
        }
        /// <summary>
        /// Extension on BundleCollection that includes every path in one call, keeping their order,
        /// attaches JsMinify and registers the bundle under name, for example
        /// '~/Scripts/bundles/pdfjs'.
        /// </summary>
        public static void AddJsBundle(this BundleCollection bundles, string name, params string[] paths)
        {
            var bundle = new ScriptBundle(name);
            bundle.Include(paths);
            bundle.Transforms.Add(new JsMinify());
            bundles.Add(bundle);
        }

        /// <summary>
        /// Paths are included one at a time because each include carries its own
        /// CssRewriteUrlTransformWrapper, which fixes that file's relative url() targets before the
        /// files are joined; CssMinify then runs once over the joined text.
        /// </summary>
        public static void AddCssBundle(this BundleCollection bundles, string name, params string[] paths)
        {
            var bundle = new StyleBundle(name);
            foreach (string path in paths)
            {
                bundle.Include(path, new CssRewriteUrlTransformWrapper());
            }
            bundle.Transforms.Add(new CssMinify());
            bundles.Add(bundle);
        }

        /// <summary>
        /// Throws ArgumentNullException for a null list. IntelliSense and vsdoc helper files are
        /// always skipped. *.debug.js is skipped only when optimizations are enabled, which
        /// RegisterBundles forces on, so those files are left out of every bundle here.
        /// </summary>
        public static void AddDefaultIgnorePatterns(IgnoreList ignoreList)
        {
            if (ignoreList == null)
            {
                throw new ArgumentNullException("ignoreList");
            }

            ignoreList.Ignore("*.intellisense.js");
            ignoreList.Ignore("*-vsdoc.js");
            ignoreList.Ignore("*.debug.js", OptimizationMode.WhenEnabled);
        }

        /// <summary>
        /// Item transform that prefixes each url(...) target with Path, leaving data:image URIs as
        /// they are and dropping any surrounding quotes.
        /// </summary>
        public class CssUrlTransform : IItemTransform
        {
            public string Path { get; set; }

            public CssUrlTransform(string path)
            {
                this.Path = path;
            }

            public string Process(string includedVirtualPath, string input)
            {
                // Group 1 captures the target up to the first closing parenthesis or quote, so
                // quoted and unquoted forms both match; the pattern is rebuilt on every call.
                var rxUrl = new Regex(@"url\(['""]?([^\)'""]+)['""]?\)", RegexOptions.IgnoreCase | RegexOptions.Singleline);

                var result = rxUrl.Replace(input, m =>
                {
                    // Example: with Path '/Content/img/', url('a.png') becomes
                    // url(/Content/img/a.png), while url(data:image/png;base64,...) keeps its
                    // target. The data check is case-sensitive, and targets that are already
                    // absolute still receive the prefix.
                    string fixedUrl = $"url({(m.Groups[1].Value.StartsWith("data:image") ? m.Groups[1].Value : Path + m.Groups[1])})";

                    return fixedUrl;
                });

                return result;
            }

        }
        /// <summary>
        /// Hands CssRewriteUrlTransform an app-relative path built from the absolute one, so the
        /// application's virtual directory stays in the rewritten URLs. Example: with the site
        /// under /app, '~/Content/page.css' becomes '/app/Content/page.css' and then
        /// '~/app/Content/page.css'.
        /// </summary>
        public class CssRewriteUrlTransformWrapper : IItemTransform
        {
            public string Process(string includedVirtualPath, string input)
            {
                return new CssRewriteUrlTransform()
                  .Process("~" + VirtualPathUtility.ToAbsolute(includedVirtualPath), input);
            }
        }

    }
}
