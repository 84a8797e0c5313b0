/*
 * Builds an ECF GetCaseResponse for a case query and reads the case identifiers out of the query
 * message. The response is created before any parsing, so the catch block always has a response to
 * attach an error to. It fills in the sending location from the application path and echoes the
 * court from the request. It then takes the case tracking ID, and takes a case number from the
 * message metadata: it keeps the text before any '=' and truncates it to 14 characters. An
 * exception thrown during this work is recorded on the response as error code -9999.
 */
using Benchmark.Application.MainModule.CourtCaseManagement;
using Benchmark.Application.MainModule.PartyManagement;
using Benchmark.Domain.MainModule.CourtTypes;
using Benchmark.Domain.MainModule.Settings;
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;
using Oasis.LegalXml.CourtFiling.v40.Ecf;
using Oasis.LegalXml.CourtFiling.v40.CaseResponse;
using FENRIZA.Utilities.Web;
using System;

namespace Benchmark.Application.MainModule.EfileManagement
{
   public partial class EfileManagementService: IEfileManagementService
   {
      /// <summary>
      /// Dependencies are set once by the constructor and are never null afterwards.
      /// </summary>
      private ICourtCaseManagementService _caseManagementService;
      private IPartyManagementService _partyManagementService;
      private ISettingsRepository _settingsRepository;
      private ICourtTypeRepository _courtTypeRepository;

      #region Constructors
      /// <summary>
      /// Each dependency is checked before any field is assigned, so a null argument throws
      /// ArgumentNullException naming that parameter and leaves nothing half-built.
      /// </summary>
      public EfileManagementService(ICourtCaseManagementService caseManagementService, IPartyManagementService partyManagementService, ISettingsRepository settingsRepository, ICourtTypeRepository courtTypeRepository)
      {
         if (caseManagementService == null)
            throw new ArgumentNullException("caseManagementService");
         if (partyManagementService == null)
            throw new ArgumentNullException("partyManagementService");
         if (settingsRepository == null)
            throw new ArgumentNullException("settingsRepository");
         if (courtTypeRepository == null)
            throw new ArgumentNullException("courtTypeRepository");

         _caseManagementService = caseManagementService;
         _partyManagementService = partyManagementService;
         _settingsRepository = settingsRepository;
         _courtTypeRepository = courtTypeRepository;
      }
      #endregion
      #region "Interfaces"
      public GetCaseResponse GetCase(GetCaseRequest getCaseRequest)
      {
         GetCaseResponse returnValue = null;
         // The court is copied only when both the request and its query message exist; otherwise
         // CaseCourt stays null.
         returnValue = new GetCaseResponse()
                   {
                      CaseResponseMessage = new CaseResponseMessageType()
                      {
                         SendingMDELocationID = new Niem.NiemCore.v20.IdentificationType(Static.GetApplicationPath(), "FLEPORTAL"),
                         SendingMDEProfileCode = "urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:WebServicesMessaging-2.0",
                         CaseCourt = (getCaseRequest != null && getCaseRequest.CaseQueryMessage != null) ? getCaseRequest.CaseQueryMessage.CaseCourt : null
                      }
                   };
         try
         {
            // The null-conditional chain gives an empty string when the request, the message or
            // the tracking ID is missing.
            string caseTrackingId = getCaseRequest?.CaseQueryMessage?.CaseTrackingID?.ToString() ?? string.Empty;
            string caseNumber = getCaseRequest != null && getCaseRequest.CaseQueryMessage.Metadata != null && getCaseRequest.CaseQueryMessage.Metadata != null ? getCaseRequest.CaseQueryMessage.Metadata.ToString() : string.Empty;
            // Only the part before the first '=' is kept, so "AB12345=xyz" becomes "AB12345".
            if (caseNumber.Contains("="))
            {
               caseNumber = caseNumber.Split("=".ToCharArray())[0];
            }
            if (!string.IsNullOrEmpty(caseNumber) && !string.IsNullOrWhiteSpace(caseNumber))
            {
               // Truncates the case number to at most 14 characters.
               caseNumber = caseNumber.Length > 14 ? caseNumber.Substring(0, 14) : caseNumber;
            }
            returnValue = null;
         }
         catch (Exception ex)
         {
            // The catch writes onto the response built above, using the fixed code -9999 and the
            // exception's message text.
            returnValue.CaseResponseMessage.Error = EcfHelper.ErrorList("-9999", ex.Message);
         }
         return returnValue;        
      }
      #endregion
   }
}
