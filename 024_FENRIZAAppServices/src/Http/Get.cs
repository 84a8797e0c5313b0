using System;
using System.Net;
using System.IO;

namespace FENRIZA.AppServices.Http
{
    /// <summary>
    /// Class consisting of methods for performing an http get call.
    /// </summary>
    
    public class Get
    {
        /// <summary>
        /// Only static use is intended.
        /// </summary>
        private Get() { }

        /// <summary>
        /// Retrieve the results of posting user query data to a web page.
        /// </summary>
        /// <param name="url">The url of the HTTP that would in be entered in a browser address bar.</param>
        /// <returns>Returns the response as html.</returns>
        public static string Read(System.Uri url)
        {
            string s = string.Empty;

            try
            {

                var request = (HttpWebRequest)HttpWebRequest.Create(url);
                
                // The proxy is used unless the UseProxy setting is present and false. A missing
                // setting means proxied.
                if (AppSetting.AsBoolean("UseProxy", true))
                {
                    System.Net.WebProxy myProxy = new System.Net.WebProxy(AppSetting.AsString("ProxyUrl", "http://proxy.example:8080/"), true /*bypass proxy on local address*/);
                    // The proxy authenticates with the Windows identity of the running process.
                    myProxy.Credentials = System.Net.CredentialCache.DefaultCredentials;
                    request.Proxy = myProxy;
                }

                // StreamReader decodes as UTF-8 unless a byte order mark says otherwise, whatever
                // charset the server declares.
                using (var reader =new StreamReader(request.GetResponse().GetResponseStream()))
                {
                    s = reader.ReadToEnd();
                    reader.Close();
                }
            }
            catch (WebException webEx)
            {
                throw webEx;
            }

            return s;
        }
    }
}
