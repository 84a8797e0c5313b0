/*
 * Serves document-template requests: it checks the user's access, parses the command and hands it
 * to ProcessCommand. ProcessCommand reads every parameter into one DocumentTemplateInput, applies
 * any session data stored under a uniqueId, then calls the worker for the command. Workers write
 * bytes or text straight to the HTTP response. When DownloadDocument supplies a callback, the
 * generated bytes go back to the caller instead of being written. The three service fields are
 * reassigned at the start of each ProcessCommand call, and the workers read them, so workers only
 * run after that assignment.
 */
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.IO;
using System.Linq;
using System.Web;
using System.Web.SessionState;
using Benchmark.Business;
using Benchmark.Core;
using BenchmarkWeb.Application;
using Newtonsoft.Json;

namespace BenchmarkWeb.Handlers
{
  public class DocumentTemplateHandler : IHttpHandler, IReadOnlySessionState, IRequiresSessionState
  {
    /// <summary>
    /// Member names must match the "command" request value exactly, because Enum.TryParse is called
    /// without ignoring case. A numeric string such as "2" also parses, here to
    /// uploadWordToTemplate.
    /// </summary>
    private enum TemplateCommand
    {
      pdfFromTemplate,
      downloadDocumentFromTemplate,
      uploadWordToTemplate,
      uploadDocumentToTemplateVersion,
      thumbnailFromTemplate,
      wordToThumbnailToTemplate,
      getSignatureImage
    }

    /// <summary>
    /// These start out null and are filled in ProcessCommand; IsReusable returns false, so the
    /// runtime does not reuse one instance across requests.
    /// </summary>
    private InCourt _inCourtService;
    private DocumentTemplateHelper _documentTemplateHelperService;
    private DocumentTemplateInfo _documentTemplateService;

    public void ProcessRequest(HttpContext context)
    {
      // Access is checked before the command is parsed, so a user without access gets this
      // exception even for an invalid command.
      if (!Application.Current.User.CanAccess("WebDocumentTemplateGenerationAccess"))
        throw new Exception("You currently do not have access.");

      // The initial value is always overwritten by TryParse; when parsing fails the method throws
      // instead of falling back to it.
      TemplateCommand command = TemplateCommand.pdfFromTemplate;
      if (Enum.TryParse(context.Request["command"], out command))
      {
        this.ProcessCommand(context, command);
        return;
      }
      throw new ArgumentException("Invalid document template command.");
    }

    /// <summary>
    /// Runs the download command with no HttpContext: the query string is parsed locally and the
    /// callback captures the generated bytes, so fileContent stays null unless a worker branch
    /// invokes the callback.
    /// </summary>
    public byte[] DownloadDocument(string queryString)
    {
      NameValueCollection parse = HttpUtility.ParseQueryString(queryString);
      byte[] fileContent = null;
      ProcessCommand(null, TemplateCommand.downloadDocumentFromTemplate, parse, (bytes)=> fileContent = bytes);
      return fileContent;
    }

    private void ProcessCommand(HttpContext context, TemplateCommand command, NameValueCollection parse = null, Action<byte[]> getBytes = null)
    {
      // Services are fetched again on every call and kept in fields for the worker methods.
      _inCourtService = Application.DataAccess.GetInCourtService();
      _documentTemplateHelperService = Application.DataAccess.GetDocumentTemplateHelperService();
      _documentTemplateService = Application.DataAccess.GetDocumentTemplateService();

      // DownloadDocument passes its own parsed collection; HTTP requests read the live query
      // string.
      if(parse == null)
        parse = context.Request.QueryString;
      int templateId, caseId;
      // Every TryParse leaves its target at 0 or false when the key is missing or malformed, so
      // caseId=abc gives CaseId 0 rather than an error. bool.TryParse accepts only true/false in
      // any case, so isSigned=1 stays false.
      int.TryParse(parse["caseId"], out caseId);
      int.TryParse(parse["templateId"], out templateId);
      int docketCodeId;
      int.TryParse(parse["docketCodeId"], out docketCodeId);
      bool isVersion, isSigned, inQueue, promptForCaseEvent;
      int actionId, documentTemplateType, documentWorkQueue;
      int.TryParse(parse["actionID"], out actionId);
      int.TryParse(parse["documentTemplateType"], out documentTemplateType);
      int.TryParse(parse["documentWorkQueue"], out documentWorkQueue);
      bool.TryParse(parse["isVersion"], out isVersion);
      bool.TryParse(parse["isSigned"], out isSigned);
      bool.TryParse(parse["inQueue"], out inQueue);
      bool.TryParse(parse["promptForCaseEvent"], out promptForCaseEvent);
      bool efile;
      bool.TryParse(parse["efile"], out efile); 
      int x, y, height, width;
      int.TryParse(parse["x"], out x);
      int.TryParse(parse["y"], out y);
      int.TryParse(parse["height"], out height);
      int.TryParse(parse["width"], out width);

      int partyId;
      int.TryParse(parse["partyId"], out partyId);

      // FieldValues come from the posted form, not the query string, and are null without a
      // context. Subfolder becomes an empty string when its key is absent, while the other missing
      // string keys stay null.
      DocumentTemplateInput item = new DocumentTemplateInput
      {
        Context = context,
        CaseNumber = parse["caseNumber"],
        FieldValues = context != null ? context.Request.Form["fieldValues"] : null,
        Title = parse["title"],
        DocketCodeId = docketCodeId,
        Description = parse["description"],
        Folder = parse["folder"],
        Subfolder = (parse.AllKeys.Contains("subfolder")) ? parse["subfolder"] : "",
        Parties = parse["parties"],
        Prompts = parse["prompts"],
        CourtTypes = parse["courtTypes"],
        TemplateId = templateId,
        CaseId = caseId,
        GetBytes = getBytes,
        IsVersion = isVersion,
        IsSigned = isSigned,
        InQueue = inQueue,
        PromptForCaseEvent = promptForCaseEvent,
        ActionID = actionId,
        DocumentTemplateType = documentTemplateType,
        DocumentWorkQueue = documentWorkQueue,
        Efile = efile,
        SignatureSizeAndLocation = new SignatureBlockSizeAndLocation
        {
          Height = height,
          Width = width,
          X = x,
          Y = y
        },
        PartyId = partyId
      };

      //previewing and editing templates.
      string uniqueId = parse["uniqueId"];

      // A uniqueId points at data the user stored in session earlier. Stored field values are
      // checked first, and only one of the two stores is applied per request.
      if (!string.IsNullOrWhiteSpace(uniqueId))
      {
        var templateFieldValues = WebUser.CurrentTemplateFieldValues;
        var currentEditTemplateInfo = WebUser.CurrentEditTemplateInfo;

        // The entry is removed and the dictionary written back, so each uniqueId is consumed once.
        // A second request with the same id keeps the query-string field values unless the id is
        // also in the edit store.
        if (templateFieldValues.ContainsKey(uniqueId))
        {
          item.FieldValues = templateFieldValues[uniqueId];
          templateFieldValues.Remove(uniqueId);
          WebUser.CurrentTemplateFieldValues = templateFieldValues;
        }
        else if (currentEditTemplateInfo.ContainsKey(uniqueId))
        {
          // The anonymous object only supplies the property names and types for Json.NET. Every
          // property listed then replaces the query-string value on item, TemplateId included.
          var editTemplateInfo = JsonConvert.DeserializeAnonymousType(currentEditTemplateInfo[uniqueId], new
          {
            templateId = 0, title = "", description = "", folder = "", subfolder = "",
            courtTypes = "", parties = "", prompts = "", docketCodeId = 0, promptForCaseEvent = true, actionID = 0,
            documentTemplateType = 0, documentWorkQueue = 0
          });
          item.Title = editTemplateInfo.title;
          item.TemplateId = editTemplateInfo.templateId;
          item.Description = editTemplateInfo.description;
          item.Folder = editTemplateInfo.folder;
          item.Subfolder = editTemplateInfo.subfolder;
          item.CourtTypes = editTemplateInfo.courtTypes;
          item.Parties = editTemplateInfo.parties;
          item.Prompts = editTemplateInfo.prompts;
          item.DocketCodeId = editTemplateInfo.docketCodeId;
          item.PromptForCaseEvent = editTemplateInfo.promptForCaseEvent;
          item.ActionID = editTemplateInfo.actionID;
          item.DocumentTemplateType = editTemplateInfo.documentTemplateType;
          item.DocumentWorkQueue = editTemplateInfo.documentWorkQueue;
          // Removed and written back like the field values, so saved edit metadata is applied to
          // one request only.
          currentEditTemplateInfo.Remove(uniqueId);
          WebUser.CurrentEditTemplateInfo = currentEditTemplateInfo;
        }
      }

      switch (command)
      {
        case TemplateCommand.pdfFromTemplate:
          this.PDFFromTemplate(item);
          break;
        case TemplateCommand.downloadDocumentFromTemplate:
          this.DownloadDocumentFromTemplate(item);
          break;
        case TemplateCommand.uploadWordToTemplate:
          this.UploadWordToTemplate(item);
          break;
        case TemplateCommand.uploadDocumentToTemplateVersion:
          this.UploadDocumentToTemplateVersion(item);
          break;
        case TemplateCommand.getSignatureImage:
          this.GetSignatureImage(item);
          break;
      }
    }

    private void GetSignatureImage(DocumentTemplateInput item)
    {
      // A PartyId of 0 (absent or unparsable) means the signed-in user's own party. The case
      // number travels inside the size-and-location object, and the PNG is marked publicly
      // cacheable.
      byte[] image = this._documentTemplateHelperService.GetSignatureForPartyPNG(item.PartyId == 0 ? Application.Current.User.PartyId : item.PartyId, new SignatureBlockSizeAndLocation() { CaseNumber = item.CaseNumber });
      item.Context.Response.ContentType = "image/png";
      item.Context.Response.Cache.SetCacheability(HttpCacheability.Public);
      item.Context.Response.Cache.SetValidUntilExpires(true);
      item.Context.Response.AddHeader("Content-Length", image.Length.ToString());
      item.Context.Response.BinaryWrite(image);
    }

    private void DownloadDocumentFromTemplate(DocumentTemplateInput item)
    {
      try
      {
        byte[] bytes = null;
        // If the template is missing or has no file content, the failure text is written and
        // nothing else happens.
        DocumentTemplate documentTemplate = this._documentTemplateHelperService.GetTemplate(item.IsVersion, item.TemplateId, true);
        byte[] template = documentTemplate == null ? null : documentTemplate.FileContent;
        if (template == null)
        {
          this.FailedRequest(item.Context);
          return;
        }

        // Word templates are filled with FieldValues and the IsSigned flag. PDF templates are sent
        // from their stored content without merging fields, only converted.
        if (documentTemplate.DocumentTypeEnum == DocumentType.Word)
        {
          bytes = this._documentTemplateHelperService.GetWordFromTemplate(documentTemplate, template, item.FieldValues, false, item.IsSigned);

          // With a callback, which is the DownloadDocument path, the bytes go back to the caller
          // and no response headers or body are written.
          if (item.GetBytes != null)
          {
            item.GetBytes(bytes);
            return;
          }

          item.Context.Response.ContentType = "application/vnd.openxmlformats-officedocument.wordprocessingml.document";
          // The download file name is the request title plus ".docx".
          item.Context.Response.AddHeader("Content-Disposition", "attachment;filename=" + item.Title + ".docx");
        }
        else if (documentTemplate.DocumentTypeEnum == DocumentType.PDF)
        {
          bytes = documentTemplate.FileContent;

          // A settings flag chooses between stripping PDF/A from the stored PDF and converting it
          // to PDF/A.
          if (Application.Current.Settings.StripPDFAForDownloads)
            bytes = FENRIZA.Shared.ImageManipulation.PDFHelper.StripPDFA(bytes);
          else
            bytes = FENRIZA.Shared.ImageManipulation.PDFHelper.PDFToPDFA(bytes, false, false);

          if (item.GetBytes != null)
          {
            item.GetBytes(bytes);
            return;
          }

          item.Context.Response.ContentType = "application/pdf";
        }
        // Response tail shared by the Word and PDF branches: public caching, explicit length, raw
        // bytes.
        item.Context.Response.Cache.SetCacheability(HttpCacheability.Public);
        item.Context.Response.Cache.SetValidUntilExpires(true);
        item.Context.Response.AddHeader("Content-Length", bytes.Length.ToString());
        item.Context.Response.BinaryWrite(bytes);
      }
      catch
      {
        // Writes the failure text, then the bare throw rethrows the original exception with its
        // stack trace.
        this.FailedRequest(item.Context);
        throw;
      }
    }

    private void UploadWordToTemplate(DocumentTemplateInput item)
    {
      // Only the first posted file is used. Its declared content type must appear in
      // SupportedTemplateTypes, which lists the Word type alone.
      HttpPostedFile file = item.Context.Request.Files[0];

      if (DocumentTemplateInput.SupportedTemplateTypes.Values.Any(x => x.Contains(file.ContentType)))
      {
        // The stored metadata is read before the update and passed to the field-list extraction.
        DocumentTemplate currentTemplateMetadata = _documentTemplateService.GetDocumentTemplate(item.TemplateId, false);
        var bytes = _documentTemplateHelperService.ReadFully(file.InputStream);

        // The thumbnail and field list are both derived from the uploaded bytes. The request's
        // title, folder, parties and the other metadata are written together with the new content.
        _documentTemplateService.UpdateDocumentTemplate(item.TemplateId, item.Title, item.Description,
          bytes, _documentTemplateHelperService.GetThumbnailFromFile(bytes),
          _documentTemplateHelperService.GetFieldListFromWord(bytes, currentTemplateMetadata), item.Folder, item.CourtTypes,
          item.Parties, item.Prompts, item.DocketCodeId,
          item.PromptForCaseEvent, item.ActionID, item.DocumentTemplateType, item.DocumentWorkQueue, item.Subfolder);

        // Clears the session's cached folder lists, because this update can change the template's
        // folder or subfolder.
        WebUser.DocumentTemplateFolders = null;
        WebUser.DocumentTemplateSubFolders = null;
      }
      else
        throw new ArgumentException("A non word document was attempted to be uploaded.");
    }

    private void UploadDocumentToTemplateVersion(DocumentTemplateInput item)
    {
      HttpPostedFile file = item.Context.Request.Files[0];
      int newVersion = 0;
      // Version uploads accept Word or PDF; the matching dictionary key becomes the document type
      // name that is stored.
      if (DocumentTemplateInput.SupportedTemplateVersionTypes.Values.Any(x => x.Contains(file.ContentType)))
      {
        // The Any check above guarantees a match, so Key here is never the default value.
        DocumentType type = DocumentTemplateInput.SupportedTemplateVersionTypes.FirstOrDefault(x => x.Value.Contains(file.ContentType)).Key;
        using (var reader = new BinaryReader(file.InputStream))
        {
          // Reads the whole stream in one call; the int cast limits the read to lengths that fit
          // in an int.
          var fileContent = reader.ReadBytes((int)file.InputStream.Length);
          // IsVersion is passed negated, and the stored type is sent as the enum's name, for
          // example "PDF".
          newVersion = _documentTemplateService.UpdateDocumentTemplateVersion(item.TemplateId, item.CaseId, item.CaseNumber, 
            item.Title, item.Description, fileContent, !item.IsVersion, item.FieldValues, type.ToString());
        }
        // The new version number is the entire response body, as plain text.
        item.Context.Response.Write(newVersion.ToString());
      }
      else
        throw new ArgumentException("A non word document was attempted to be uploaded.");
    }

    private void PDFFromTemplate(DocumentTemplateInput item)
    {
      try
      {
        byte[] bytes = null;
        DocumentTemplate documentTemplate = this._documentTemplateHelperService.GetTemplate(item.IsVersion, item.TemplateId, true);

        //The case number is needed for templates that don't have the case number in the document for signatures
        if (documentTemplate != null && documentTemplate.CaseId == 0 && item.CaseId > 0)
        {
          documentTemplate.CaseId = item.CaseId;
        }
          
        byte[] template = documentTemplate == null ? null : documentTemplate.FileContent;
        if (template == null)
        {
          this.FailedRequest(item.Context);
          return;
        }

        //This is used to add 'efile' when viewing the document only when prompted to efile a case.
        if (item.Efile)
        {
          documentTemplate.EFile = true;
          documentTemplate.PromptSelection = WebUser.eFiling.TemplateSelection;
        }
            
        // Unsigned requests render a PDF with the field values and party (0 means the current
        // user's party). Signed requests return the stored file content unchanged.
        if (!item.IsSigned)
        {
          bytes = this._documentTemplateHelperService.GetPDFFromTemplate(documentTemplate, item.PartyId == 0 ? Application.Current.User.PartyId : item.PartyId, template, item.FieldValues, true, false, null,
            documentTemplate.DocumentTypeEnum, item.CaseNumber, false);
        }
        else
          bytes = template;

        item.Context.Response.ContentType = "application/pdf";
        item.Context.Response.Cache.SetCacheability(HttpCacheability.Public);
        item.Context.Response.Cache.SetValidUntilExpires(true);
        // The file name is the request title plus ".pdf", sent as an attachment.
        item.Context.Response.AddHeader("Content-Disposition", "attachment;filename=" + item.Title + ".pdf");
        item.Context.Response.AddHeader("Content-Length", bytes.Length.ToString());
        item.Context.Response.BinaryWrite(bytes);
      }
      catch
      {
        this.FailedRequest(item.Context);
        throw;
      }
    }

    /// <summary>
    /// Every failure path in this handler writes this same text, including the document downloads.
    /// </summary>
    private void FailedRequest(HttpContext context)
    {
      context.Response.Write("Could not get requested image");
    }

    public bool IsReusable
    {
      get
      {
        return false;
      }
    }
  }
}
