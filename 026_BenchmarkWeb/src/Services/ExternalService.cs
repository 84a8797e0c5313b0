/*
 * WCF endpoints that take encrypted ids, decrypt them and find a CaseDocumentService record. The
 * first call to either endpoint stamps that record's ServiceCompletedDate with the current time.
 * ReceivedDocuments only records that stamp. DownloadDocuments also returns the document, either a
 * PDF built from the linked case docket or a stored file from disk, while Application.Current.User
 * is temporarily the document's creator.
 */
using Benchmark.Business;
using Benchmark.Business.Security;
using Benchmark.Core;
using BenchmarkWeb.Application;
using System;
using System.IO;
using System.Web;
using System.ServiceModel;
using System.ServiceModel.Activation;
using System.ServiceModel.Web;
using System.Web.Configuration;
using CourtCase = Benchmark.Business.CourtCase;
using CurrentUser = BenchmarkWeb.Application.CurrentUser;

namespace BenchmarkWeb.Services
{
    /// <summary>
    /// Allowing ASP.NET compatibility lets HttpContext.Current work when the host enables it;
    /// DownloadDocuments needs it for Server.MapPath.
    /// </summary>
    [AspNetCompatibilityRequirements(RequirementsMode = AspNetCompatibilityRequirementsMode.Allowed)]
    public class ExternalService : IExternalService
    {
        public string ReceivedDocuments(string id)
        {
            // "0" stands for no case and is passed through without decryption.
            return ReceivedDocuments(id, "0");
        }

        public string ReceivedDocuments(string id, string caseId)
        {
            CourtCase service = Application.DataAccess.GetCourtCaseService();
            id = Encryption.Decrypt(id);
            // Any case id other than the literal "0" must be encrypted. int.Parse throws
            // FormatException if the decrypted id is not an integer.
            caseId = caseId == "0" ? caseId : Encryption.Decrypt(caseId);
            CaseDocumentService csv = service.GetCaseDocumentService(int.Parse(id));
            CaseEmailDocument doc = service.GetCaseEmailDocument(csv.CaseEmailDocumentID);
            CaseDocket docketService = Application.DataAccess.GetCaseDocketService();
            // Only the first call stamps the date; later calls leave it unchanged.
            if (csv.ServiceCompletedDate == null)
            {
                csv.ServiceCompletedDate = DateTime.Now;
                docketService.UpdateCaseDocumentService(csv);
            }
            return "Received";
        }

        public System.IO.Stream DownloadDocuments(string id, string caseId)
        {
            CourtCase service = Application.DataAccess.GetCourtCaseService();
            // Saved so the finally block can restore the caller's user after the temporary switch
            // below.
            CurrentUser originalUser = Application.Current.User;
            try
            {
                id = Encryption.Decrypt(id);
                caseId = caseId == "0" ? caseId : Encryption.Decrypt(caseId);
                CaseDocumentService csv = service.GetCaseDocumentService(int.Parse(id));
                CaseEmailDocument doc = service.GetCaseEmailDocument(csv.CaseEmailDocumentID);
                CaseDocket docketService = Application.DataAccess.GetCaseDocketService();
                System.Collections.Generic.IEnumerable<IUserRepository> userservice = Application.DataAccess.GetDAL<IUserRepository>();
                // set user id
                User s = BaseBussinessHelper.Execute<IUserRepository, User>(userservice, x => x.GetUserByPartyId(doc.CreateByUserID));
                // If no user matches the document's creator, the work runs under the original
                // user.
                if (s != null)
                    Application.Current.User = new CurrentUser { PartyId = s.PartyId, UserRoleId = s.UserRoleId };
                if (csv.ServiceCompletedDate == null)
                {
                    csv.ServiceCompletedDate = DateTime.Now;
                    docketService.UpdateCaseDocumentService(csv);
                }
                // A positive CaseDocketID means a PDF is generated from the docket. Otherwise a
                // stored file is served.
                if (doc.CaseDocketID > 0)
                {
                    WebOperationContext.Current.OutgoingResponse.ContentType = "application/txt";
                    WebOperationContext.Current.OutgoingResponse.Headers.Add
                        ("Content-Disposition", "attachment; filename=" + doc.DocumentName + ".pdf;");
                    // PDF generation runs inside the try, so it sees the substituted user. caseId
                    // is "0" when no case was given.
                    return new System.IO.MemoryStream(docketService.GetPdf(doc.CaseDocketID, false, null, false, int.Parse(caseId), false));
                }
                else
                {
                    WebOperationContext.Current.OutgoingResponse.ContentType = "application/txt";
                    WebOperationContext.Current.OutgoingResponse.Headers.Add
                        ("Content-Disposition", "attachment; filename=" + doc.DocumentName + ";");
                    // Reads the file at the mapped path DocumentPath + CaseEmailDocumentID, opened
                    // read-only with shared read access.
                    return File.Open(HttpContext.Current.Server.MapPath(doc.DocumentPath + doc.CaseEmailDocumentID.ToString()), System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read);
                }
            }
            finally
            {
                // Runs on success and on exceptions, so the substituted user never outlasts the
                // call.
                Application.Current.User = originalUser;
            }
        }

        public System.IO.Stream DownloadDocument(string id)
        {
            // Single-id form: downloads with no case context.
            return DownloadDocuments(id, "0");
        }
    }
}
