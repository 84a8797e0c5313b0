/*
 * Carries the fields of a registration form as a plain property bag: one group prefixed lawFirm
 * for a firm account, one for an individual user with address, phone and barNumber, and a
 * registerType value. RegisterOutput returns an Answer string with a RegisterType. Neither class
 * validates anything, so the email and password confirmation pairs are only stored.
 */
using System.Web;

namespace BenchmarkCore.Models
{
    public class RegisterModel
    {


        public string lawFirmUserName { get; set; }

        public string lawFirmEmail { get; set; }

        public string lawFirmConfirmEmail { get; set; }

        public string lawFirmName { get; set; }

        public string lawFirmPassword { get; set; }

        public string lawFirmConfirmPassword { get; set; }

        public string lawFirmAddress { get; set; }

        public string lawFirmAddress2 { get; set; }

        public string lawFirmCity { get; set; }

        public string lawFirmState { get; set; }

        public string lawFirmZip { get; set; }

        public string lawFirmPhone { get; set; }

        /// <summary>
        /// An integer, unlike the other lawFirm-prefixed members, which are all strings.
        /// </summary>
        public int lawFirm { get; set; }

        public string userName { get; set; }

        public string email { get; set; }

        public string confirmEmail { get; set; }

        public string firstName { get; set; }

        public string lastName { get; set; }

        public string password { get; set; }

        public string address { get; set; }

        public string address2 { get; set; }

        public string city { get; set; }

        public string state { get; set; }

        public string zip { get; set; }

        public string phone { get; set; }

        public string barNumber { get; set; }

        public RegisterType registerType { get; set; }


    }

    public class RegisterOutput
    {
        public string Answer { get; set; }

        public RegisterType RegisterType { get; set; }
    }


}
