/*
 * Carries a single settable Message string for display.
 */
namespace BenchmarkWeb.Models
{
    public class ActivationModel
    {
        public string Message { get; set; }
    }
}
