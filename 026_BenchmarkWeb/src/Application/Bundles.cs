using System;
using System.Text.RegularExpressions;
using System.Web;
using System.Web.Optimization;
using BenchmarkWeb.Security;

namespace BenchmarkWeb.Application
{
    public static class Bundles
    {
        public static void RegisterBundles(BundleCollection bundles)
        {
            BundleTable.EnableOptimizations = true;
            bundles.IgnoreList.Clear();
            AddDefaultIgnorePatterns(bundles.IgnoreList);
            AddMasterBundle(bundles);


        }

        private static void AddMasterBundle(BundleCollection bundles)
        {
            AddMasterJs(bundles);
            AddPdfJs(bundles);
            AddCalendarJs(bundles);
            AddDataTablesJs(bundles);
            AddCourtDocketCasesJs(bundles);

            AddMasterDormelia(bundles);
            AddCalendarDormelia(bundles);
            AddDataTablesDormelia(bundles);
            AddCourtDocketCasesDormelia(bundles);
        }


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
        private static void AddCourtDocketCasesDormelia(BundleCollection bundles)
        {
            bundles.AddDORMELIABundle(
                "~/Content/bundles/courtdocketcases",
                "~/Content/bootstrap-datepicker/dormelia/datepicker.dormelia",
                "~/Content/bootstrap-timepicker/dormelia/bootstrap-timepicker.min.dormelia",

                "~/Content/datatables/1.10.18/datatables.min.dormelia",
                "~/Content/dataTables/benchmark.dormelia",
                "~/Content/bootstrap/dormelia/bootstrap.benchmarkwebtable.dormelia");
        }
        private static void AddDataTablesDormelia(BundleCollection bundles)
        {
            bundles.AddDORMELIABundle(
                "~/Content/bundles/dataTables",
                "~/Content/dataTables-1.10.12/dormelia/jquery.dataTables.min.dormelia",
                "~/Content/dataTables-1.10.12/dormelia/fixedColumns.dataTables.min.dormelia",
                "~/Content/dataTables/benchmark.dormelia",
                "~/Content/bootstrap/dormelia/bootstrap.benchmarkwebtable.dormelia");
        }
        private static void AddMasterDormelia(BundleCollection bundles)
        {
            bundles.AddDORMELIABundle(
                            "~/Content/bundles/master",
                            "~/Content/pace/pace.dormelia",
                            "~/Content/ui.custom.dormelia",
                            "~/Content/../Scripts/toastr/toastr.min.dormelia",
                            "~/Content/page.dormelia",
                            "~/Content/slide.dormelia",
                            "~/Content/bootstrap/dormelia/typeahead.js-bootstrap.dormelia",
                            "~/Content/bootstrap/dormelia/bootstrap.dormelia",
                            "~/Content/bootstrap/dormelia/bootstrap.benchmarkweb.dormelia",
                            "~/Content/bootstrap/dormelia/bootstrap-combobox.dormelia",
                            "~/Content/dataTables/DT_bootstrap.dormelia",
                            "~/Content/bootstrap/dormelia/bootstrap-theme.dormelia",
                            "~/Content/select2/select2.dormelia",
                            "~/Content/select2/select2-bootstrap.dormelia",
                            "~/Content/fonts-awsome/dormelia/font-awesome.dormelia",
                            "~/Content/bootstrap/dormelia/sb.dormelia");
        }

        private static void AddCalendarDormelia(BundleCollection bundles)
        {
            bundles.AddDORMELIABundle("~/Content/bundles/calendar",
           "~/Content/fullcalendar/v3/fullcalendar.dormelia",
           "~/Content/courtDocket/calendar.dormelia",
           "~/Content/bootstrap-datepicker/dormelia/datepicker.dormelia",
           "~/Content/bootstrap-timepicker/dormelia/bootstrap-timepicker.min.dormelia",
           "~/Content/jquery.ui-bootstrap/jquery-ui-1.10.0.custom.dormelia");
        }
        public static void AddJsBundle(this BundleCollection bundles, string name, params string[] paths)
        {
            var bundle = new ScriptBundle(name);
            bundle.Include(paths);
            bundle.Transforms.Add(new JsMinify());
            bundles.Add(bundle);
        }

        public static void AddDORMELIABundle(this BundleCollection bundles, string name, params string[] paths)
        {
            var bundle = new StyleBundle(name);
            foreach (string path in paths)
            {
                bundle.Include(path, new DormeliaRewriteUrlTransformWrapper());
            }
            bundle.Transforms.Add(new DormeliaMinify());
            bundles.Add(bundle);
        }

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

        public class DormeliaUrlTransform : IItemTransform
        {
            public string Path { get; set; }

            public DormeliaUrlTransform(string path)
            {
                this.Path = path;
            }

            public string Process(string includedVirtualPath, string input)
            {
                var rxUrl = new Regex(@"url\(['""]?([^\)'""]+)['""]?\)", RegexOptions.IgnoreCase | RegexOptions.Singleline);

                var result = rxUrl.Replace(input, m =>
                {
                    string fixedUrl = $"url({(m.Groups[1].Value.StartsWith("data:image") ? m.Groups[1].Value : Path + m.Groups[1])})";

                    return fixedUrl;
                });

                return result;
            }

        }
        public class DormeliaRewriteUrlTransformWrapper : IItemTransform
        {
            public string Process(string includedVirtualPath, string input)
            {
                return new DormeliaRewriteUrlTransform()
                  .Process("~" + VirtualPathUtility.ToAbsolute(includedVirtualPath), input);
            }
        }

    }
}
