/*
 * Holds name, login, URL and token as plain, unvalidated strings.
 */
namespace BenchmarkWeb.Models
{
    public class ForgotPasswordModel
    {
        public string Name { get; set; }
        public string Login { get; set; }
        public string URL { get; set; }
        public string Token { get; set; }
    }
}
