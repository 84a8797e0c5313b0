// Stand-in for System.Web.Optimization (Microsoft.AspNet.Web.Optimization, which does not restore here): only the members that the
// Benchmark web site (026) calls. Bundles keep their files in order; Scripts.Render and Styles.Render write one tag
// per file of a bundle, or with optimizations on one tag per bundle, which BundleModule serves joined.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.Web;
using System.Web.Hosting;

namespace System.Web.Optimization
{
    public enum OptimizationMode
    {
        Always,
        WhenEnabled,
        WhenDisabled
    }

    /// <summary>The application's bundles.</summary>
    public static class BundleTable
    {
        private static readonly BundleCollection bundles = new BundleCollection();

        public static BundleCollection Bundles => bundles;

        public static bool EnableOptimizations { get; set; }
    }

    /// <summary>A transform applied to one file of a bundle.</summary>
    public interface IItemTransform
    {
        string Process(string includedVirtualPath, string input);
    }

    /// <summary>A transform applied to the whole bundle.</summary>
    public interface IBundleTransform
    {
        string Process(string content);
    }

    /// <summary>Marks a script bundle for minifying; without a minifier here, it only trims each line.</summary>
    public class JsMinify : IBundleTransform
    {
        public string Process(string content) => TrimLines(content);

        internal static string TrimLines(string content) =>
            string.Join("\n", (content ?? "").Split('\n').Select(l => l.Trim()).Where(l => l.Length > 0));
    }

    /// <summary>Marks a style bundle for minifying; it trims each line.</summary>
    public class CssMinify : IBundleTransform
    {
        public string Process(string content) => JsMinify.TrimLines(content);
    }

    /// <summary>Rewrites relative url(...) references of a style file to absolute paths under the file's folder.</summary>
    public class CssRewriteUrlTransform : IItemTransform
    {
        private static readonly Regex Url = new Regex(@"url\(\s*['""]?(?<url>[^'""\)]+)['""]?\s*\)", RegexOptions.IgnoreCase);

        public string Process(string includedVirtualPath, string input)
        {
            if (input == null) return null;
            string path = (includedVirtualPath ?? "").TrimStart('~');
            int slash = path.LastIndexOf('/');
            string folder = slash >= 0 ? path.Substring(0, slash + 1) : "/";
            return Url.Replace(input, m =>
            {
                string url = m.Groups["url"].Value.Trim();
                if (url.StartsWith("/") || url.StartsWith("data:", StringComparison.OrdinalIgnoreCase) || url.Contains("://"))
                    return m.Value;
                return "url(" + Combine(folder, url) + ")";
            });
        }

        private static string Combine(string folder, string relative)
        {
            var parts = new List<string>(folder.Split(new[] { '/' }, StringSplitOptions.RemoveEmptyEntries));
            foreach (string part in relative.Split('/'))
            {
                if (part == "..") { if (parts.Count > 0) parts.RemoveAt(parts.Count - 1); }
                else if (part != "." && part.Length > 0) parts.Add(part);
            }
            return "/" + string.Join("/", parts);
        }
    }

    /// <summary>File-name patterns left out of every bundle.</summary>
    public class IgnoreList
    {
        private readonly List<KeyValuePair<Regex, OptimizationMode>> patterns = new List<KeyValuePair<Regex, OptimizationMode>>();

        public void Clear() => patterns.Clear();

        public void Ignore(string item) => Ignore(item, OptimizationMode.Always);

        public void Ignore(string item, OptimizationMode mode)
        {
            if (item == null) throw new ArgumentNullException(nameof(item));
            var regex = new Regex("^" + Regex.Escape(item).Replace(@"\*", ".*") + "$", RegexOptions.IgnoreCase);
            patterns.Add(new KeyValuePair<Regex, OptimizationMode>(regex, mode));
        }

        /// <summary>True when the file's name matches a pattern that applies with optimizations on or off.</summary>
        public bool IsIgnored(string virtualPath, bool optimizationsEnabled)
        {
            string name = VirtualPathName(virtualPath);
            return patterns.Any(p => p.Key.IsMatch(name) && (p.Value == OptimizationMode.Always
                || (p.Value == OptimizationMode.WhenEnabled && optimizationsEnabled)
                || (p.Value == OptimizationMode.WhenDisabled && !optimizationsEnabled)));
        }

        private static string VirtualPathName(string path)
        {
            int slash = (path ?? "").LastIndexOf('/');
            return slash >= 0 ? path.Substring(slash + 1) : path ?? "";
        }
    }

    /// <summary>One file of a bundle, with its item transforms.</summary>
    public class BundleFile
    {
        public BundleFile(string virtualPath, IItemTransform[] transforms)
        {
            VirtualPath = virtualPath;
            Transforms = transforms ?? new IItemTransform[0];
        }

        public string VirtualPath { get; }

        public IItemTransform[] Transforms { get; }
    }

    public class Bundle
    {
        private readonly List<BundleFile> files = new List<BundleFile>();

        public Bundle(string virtualPath)
        {
            Path = virtualPath ?? throw new ArgumentNullException(nameof(virtualPath));
        }

        public string Path { get; }

        public IList<IBundleTransform> Transforms { get; } = new List<IBundleTransform>();

        public IEnumerable<BundleFile> Files => files;

        public virtual Bundle Include(params string[] virtualPaths)
        {
            foreach (string path in virtualPaths ?? new string[0])
                files.Add(new BundleFile(path, null));
            return this;
        }

        public virtual Bundle Include(string virtualPath, params IItemTransform[] transforms)
        {
            files.Add(new BundleFile(virtualPath, transforms));
            return this;
        }
    }

    public class ScriptBundle : Bundle
    {
        public ScriptBundle(string virtualPath) : base(virtualPath) { }
    }

    public class StyleBundle : Bundle
    {
        public StyleBundle(string virtualPath) : base(virtualPath) { }
    }

    public class BundleCollection : IEnumerable<Bundle>
    {
        private readonly List<Bundle> bundles = new List<Bundle>();

        public IgnoreList IgnoreList { get; } = new IgnoreList();

        public void Add(Bundle bundle)
        {
            if (bundle == null) throw new ArgumentNullException(nameof(bundle));
            bundles.RemoveAll(b => string.Equals(b.Path, bundle.Path, StringComparison.OrdinalIgnoreCase));
            bundles.Add(bundle);
        }

        public Bundle GetBundleFor(string virtualPath) =>
            bundles.FirstOrDefault(b => string.Equals(b.Path, virtualPath, StringComparison.OrdinalIgnoreCase));

        /// <summary>The files a path stands for: the bundle's files less the ignored ones, or the path itself.</summary>
        public IEnumerable<string> ResolvePaths(string virtualPath)
        {
            Bundle bundle = GetBundleFor(virtualPath);
            if (bundle == null)
                return new[] { virtualPath };
            return bundle.Files.Select(f => f.VirtualPath)
                .Where(p => !IgnoreList.IsIgnored(p, BundleTable.EnableOptimizations));
        }

        public IEnumerator<Bundle> GetEnumerator() => bundles.GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>Writes a script tag for each file of the named bundles (or for the paths themselves).</summary>
    public static class Scripts
    {
        public static IHtmlString Render(params string[] paths) =>
            TagWriter.Render(paths, "<script src=\"{0}\"></script>");

        public static IHtmlString Url(string virtualPath) => new HtmlString(TagWriter.Resolve(virtualPath));
    }

    /// <summary>Writes a stylesheet link for each file of the named bundles (or for the paths themselves).</summary>
    public static class Styles
    {
        public static IHtmlString Render(params string[] paths) =>
            TagWriter.Render(paths, "<link href=\"{0}\" rel=\"stylesheet\"/>");

        public static IHtmlString Url(string virtualPath) => new HtmlString(TagWriter.Resolve(virtualPath));
    }

    internal static class TagWriter
    {
        /// <summary>
        /// With optimizations on, one tag per bundle, at the bundle's own URL (BundleModule serves it); else one tag
        /// per file of the bundle. A path that is no bundle gets its own tag.
        /// </summary>
        internal static IHtmlString Render(string[] paths, string format)
        {
            var sb = new StringBuilder();
            foreach (string path in paths ?? new string[0])
            {
                Bundle bundle = BundleTable.Bundles.GetBundleFor(path);
                if (bundle != null && BundleTable.EnableOptimizations)
                {
                    sb.AppendLine(string.Format(format, HttpUtility.HtmlAttributeEncode(Resolve(bundle.Path) + "?v=" + BundleModule.Version(bundle))));
                    continue;
                }
                foreach (string file in BundleTable.Bundles.ResolvePaths(path))
                    sb.AppendLine(string.Format(format, HttpUtility.HtmlAttributeEncode(Resolve(file))));
            }
            return new HtmlString(sb.ToString());
        }

        internal static string Resolve(string virtualPath)
        {
            if (virtualPath != null && virtualPath.StartsWith("~") && HttpRuntime.AppDomainAppVirtualPath != null)
                return VirtualPathUtility.ToAbsolute(virtualPath);
            return virtualPath;
        }
    }

    /// <summary>
    /// Serves a bundle at its own URL (registered in Web.config under system.web/httpModules): its files that exist,
    /// each through its item transforms, joined, then through the bundle's transforms, as text/javascript for a
    /// script bundle and text/css for a style bundle.
    /// </summary>
    public class BundleModule : IHttpModule
    {
        public void Init(HttpApplication application)
        {
            application.BeginRequest += (sender, e) =>
            {
                var app = (HttpApplication)sender;
                string virtualPath = "~" + app.Request.AppRelativeCurrentExecutionFilePath.TrimStart('~');
                Bundle bundle = BundleTable.Bundles.GetBundleFor(virtualPath);
                if (bundle == null)
                    return;
                app.Response.ContentType = bundle is StyleBundle ? "text/css" : "text/javascript";
                app.Response.Write(BuildContent(bundle, p => app.Server.MapPath(p)));
                app.CompleteRequest();
            };
        }

        public void Dispose() { }

        /// <summary>The bundle's text: each existing, not ignored file through its transforms, then the bundle's.</summary>
        public static string BuildContent(Bundle bundle, Func<string, string> mapPath)
        {
            var sb = new StringBuilder();
            foreach (BundleFile file in bundle.Files)
            {
                if (BundleTable.Bundles.IgnoreList.IsIgnored(file.VirtualPath, true))
                    continue;
                string physical = mapPath(file.VirtualPath);
                if (physical == null || !System.IO.File.Exists(physical))
                {
                    sb.AppendLine("/* " + file.VirtualPath + " is not on this site */");
                    continue;
                }
                string text = System.IO.File.ReadAllText(physical);
                foreach (IItemTransform transform in file.Transforms)
                    text = transform.Process(file.VirtualPath, text);
                sb.AppendLine(text);
                if (bundle is ScriptBundle)
                    sb.AppendLine(";");
            }
            string content = sb.ToString();
            foreach (IBundleTransform transform in bundle.Transforms)
                content = transform.Process(content);
            return content;
        }

        /// <summary>A version for the bundle's URL: the newest write time of its files.</summary>
        internal static string Version(Bundle bundle)
        {
            long newest = 0;
            foreach (BundleFile file in bundle.Files)
            {
                try
                {
                    string physical = HostingEnvironment.MapPath(file.VirtualPath);
                    if (physical != null && System.IO.File.Exists(physical))
                        newest = Math.Max(newest, System.IO.File.GetLastWriteTimeUtc(physical).Ticks);
                }
                catch (HttpException)
                {
                }
            }
            return newest.ToString("x");
        }
    }
}
