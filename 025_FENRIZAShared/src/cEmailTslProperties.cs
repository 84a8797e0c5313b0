namespace FENRIZA.Shared
{
    /// <summary>
    /// How a message goes out through the TLS relay: whether to use it, the relay host, whether SMTP over
    /// SSL is required, and whether the relay logs in with the process's default credentials.
    /// </summary>
    public class cEmailTslProperties
    {
        public cEmailTslProperties(bool sendEmailViaTSL, string sendEmailViaTSLDomainName, bool sendEmailViaTSLSmtpSSL, bool sendEmailViaTSLUseDefaultCredentials)
        {
            SendEmailViaTSL = sendEmailViaTSL;
            SendEmailViaTSLDomainName = sendEmailViaTSLDomainName;
            SendEmailViaTSLSmtpSSL = sendEmailViaTSLSmtpSSL;
            SendEmailViaTSLUseDefaultCredentials = sendEmailViaTSLUseDefaultCredentials;
        }

        public bool SendEmailViaTSL { get; set; }
        public string SendEmailViaTSLDomainName { get; set; }
        public bool SendEmailViaTSLSmtpSSL { get; set; }
        public bool SendEmailViaTSLUseDefaultCredentials { get; set; }
    }
}
