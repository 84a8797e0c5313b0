/*
 * Handles links opened from outside the site that acknowledge or download a served case document.
 * Both actions read encrypted values by position from the query string and decrypt the first into
 * a service-document id. They then temporarily replace Current.User with a system account looked
 * up by user name, so the business calls run under that account. A finally block restores the
 * caller's user. The first visit stamps the document's ServiceCompletedDate with the current time
 * and saves it. DownloadDocuments then returns either a generated docket PDF or a stored file read
 * from disk.
 */
using BenchmarkWeb.Security;
using Benchmark.Business;
using System.Web.Mvc;
using BenchmarkWeb.Application;
using Benchmark.Core;
using System;
using System.IO;
using Benchmark.Business.Security;
using CurrentUser = BenchmarkWeb.Application.CurrentUser;

namespace BenchmarkWeb.Controllers
{
    public class ExternalDocumentsController : Controller
    {

        [HttpGet]
        public string ReceivedDocuments()
        {
            var caseService = DataAccess.GetCourtCaseService();
            var user = Current.User;

            try
            {
                // Query-string values are read by position, not by name. The encrypted id must be
                // the first parameter, and a second parameter must exist, because indexing past
                // the end throws.
                var id = Benchmark.Business.Security.Encryption.Decrypt(HttpContext.Request.QueryString[0]);
                if (!string.IsNullOrWhiteSpace(HttpContext.Request.QueryString[1]))
                {
                    var guid = Benchmark.Business.Security.Encryption.Decrypt(HttpContext.Request.QueryString[1]);
                }

                // Looks up the account named admin first. A PartyId of 0 is taken to mean no such
                // account, and ptgadmin is tried instead.
                var systemUser = BaseBussinessHelper.Execute<IUserRepository, User>(DataAccess.GetDAL<IUserRepository>(), x => x.GetUserByUserName("admin"));
                if (systemUser.PartyId == 0)
                {
                    systemUser = BaseBussinessHelper.Execute<IUserRepository, User>(DataAccess.GetDAL<IUserRepository>(), x => x.GetUserByUserName("ptgadmin"));
                }

                // Current.User is swapped here and put back in finally, so the original user
                // returns even if decryption, int.Parse or a lookup throws.
                Current.User = new CurrentUser() { PartyId = systemUser.PartyId, UserRoleId = systemUser.UserRoleId };

                var serviceDocument = caseService.GetCaseDocumentService(int.Parse(id));
                var email = caseService.GetCaseEmailDocument(serviceDocument.CaseEmailDocumentID);

                var caseDocketService = DataAccess.GetCaseDocketService();

                // Only an unset completion date is written, so later visits keep the first
                // acknowledgement time.
                if (!serviceDocument.ServiceCompletedDate.HasValue)
                {
                    serviceDocument.ServiceCompletedDate = DateTime.Now;
                    caseDocketService.UpdateCaseDocumentService(serviceDocument);
                }
            }
            finally
            {
                Current.User = user;
            }
            return "Received";
        }

        [HttpGet]
        public FileContentResult DownloadDocuments(bool skipCase = false)
        {
            var caseService = DataAccess.GetCourtCaseService();
            var user = Current.User;

            try
            {
                var sid = Encryption.Decrypt(HttpContext.Request.QueryString[0]);

                // A blank second parameter becomes "0", which int.Parse turns into 0 for GetPdf.
                // Otherwise the decrypted value must parse as an integer.
                var guid = string.IsNullOrWhiteSpace(HttpContext.Request.QueryString[1]) ? "0" : Benchmark.Business.Security.Encryption.Decrypt(HttpContext.Request.QueryString[1]);

                var includeCaseNumber = true;
                // The third parameter is optional. If it is absent or blank, the case number is
                // included. Otherwise its decrypted text must be "true" or "false" in any case, or
                // Convert.ToBoolean throws FormatException.
                if (HttpContext.Request.QueryString.Count > 2)
                {
                    includeCaseNumber = string.IsNullOrWhiteSpace(HttpContext.Request.QueryString[2]) ? true : Convert.ToBoolean(Benchmark.Business.Security.Encryption.Decrypt(HttpContext.Request.QueryString[2]));
                }

                var systemUser = BaseBussinessHelper.Execute<IUserRepository, User>(DataAccess.GetDAL<IUserRepository>(), x => x.GetUserByUserName("admin"));
                if (systemUser.PartyId == 0)
                {
                    systemUser = BaseBussinessHelper.Execute<IUserRepository, User>(DataAccess.GetDAL<IUserRepository>(), x => x.GetUserByUserName("ptgadmin"));
                }

                Current.User = new CurrentUser() { PartyId = systemUser.PartyId, UserRoleId = systemUser.UserRoleId };

                var serviceDocument = caseService.GetCaseDocumentService(int.Parse(sid));
                var email = caseService.GetCaseEmailDocument(serviceDocument.CaseEmailDocumentID);

                var caseDocketService = DataAccess.GetCaseDocketService();

                if (!serviceDocument.ServiceCompletedDate.HasValue)
                {
                    serviceDocument.ServiceCompletedDate = DateTime.Now;
                    caseDocketService.UpdateCaseDocumentService(serviceDocument);
                }

                // A positive CaseDocketID means the document is a docket, rendered as a PDF named
                // DocumentName plus ".pdf". Otherwise the file is read from the site path formed
                // by DocumentPath followed by CaseEmailDocumentID and sent under DocumentName
                // unchanged.
                if (email.CaseDocketID > 0)
                {
                    return File(caseDocketService.GetPdf(email.CaseDocketID, includeCaseNumber, null, false, int.Parse(guid), false), "application/pdf", email.DocumentName + ".pdf");
                }
                else
                {
                    return File(System.IO.File.ReadAllBytes(HttpContext.Server.MapPath(email.DocumentPath + email.CaseEmailDocumentID.ToString())), "application/txt", email.DocumentName);
                }
            }
            finally
            {
                // Even when the return inside try runs, this restore happens before the file
                // result leaves the method.
                Current.User = user;
            }
        }

    }
}
