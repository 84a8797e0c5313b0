/*
 * Lists the captcha kinds the application can choose between; Default is zero.
 */
namespace BenchmarkWeb.Application
{
    public enum CaptchaType
    {
        Default,
        ReCaptcha,
        HCaptcha
    }
}
