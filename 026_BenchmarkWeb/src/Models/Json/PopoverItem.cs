/*
 * Popover settings: an HTML flag, placement, trigger, content and title.
 */
using System.Web;

namespace BenchmarkWeb.Models.Json
{
    public class PopoverItem
    {
        public bool html { get; set; }
        public string placement { get; set; }
        public string trigger { get; set; }
        public string content { get; set; }
        public string title { get; set; }
    }
}
