/*
 * Checks an address by sending it as a single-line query to a geocoding endpoint read from
 * settings and treating any returned candidate as a match. IsValidAddress builds the request,
 * deserializes the JSON reply into ARCGISResponse and maps the candidate count to a
 * ValidAddressResponse.
 */
using Benchmark.Core;
using Benchmark.Core.Interfaces;
using Newtonsoft.Json;
using System.Collections.Generic;
using System.Net;
using System.Web;

namespace Benchmark.Business.Provider.WeaponLicense
{
    /// <summary>
    /// ARCGIS
    /// </summary>
    public class WeaponLicenseGISProvider : IWeaponLicenseProvider
    {
        private readonly ISetting _settings;

        public WeaponLicenseGISProvider(ISetting settings)
        {
            _settings = settings;
        }

        #region IWeaponLicenseProvider Members

        public ValidAddressResponse IsValidAddress(string address)
        {            
            WebClient webClient = new WebClient();
            webClient.Headers.Add(System.Net.HttpRequestHeader.ContentType, "application/json");
            webClient.BaseAddress = _settings.WLGISEndpoint;

            // The URL-encoded address goes into a relative query string, which WebClient resolves
            // against BaseAddress; f=pjson asks for a JSON reply.
            var result = webClient.DownloadString("?SingleLine=" + HttpUtility.UrlEncode(address) + "&category=&outFields=*&forStorage=false&outSR=4326&f=pjson");

            ARCGISResponse response = JsonConvert.DeserializeObject<ARCGISResponse>(result);

            // Only the number of candidates matters; one or more counts as valid, and the
            // candidates' contents are never read.
            if (response.Candidates.Count > 0)
            {
                return new ValidAddressResponse { Valid = true };
            }
            else
            {
                return new ValidAddressResponse { Valid = false, Remark = "NOT IN LAKEVIEW COUNTY", Message = "A county address for this weapons license application could not be found." };
            }
        }
        #endregion
    }

    public class ARCGISResponse
    {
        /// <summary>
        /// Elements stay untyped objects, since only Count is read.
        /// </summary>
        public List<object> Candidates { get; set; }
    }
}
