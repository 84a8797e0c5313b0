/*
 * Holds name, login and URL as plain, unvalidated strings.
 */
namespace BenchmarkWeb.Models
{
    public class ForgotUsernameModel
    {
        public string Name { get; set; }
        public string Login { get; set; }
        public string URL { get; set; }
    }
}
