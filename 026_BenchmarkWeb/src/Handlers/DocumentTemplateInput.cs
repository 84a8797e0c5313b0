/*
 * Carries every parameter of one document-template request. The handler fills it from the query
 * string, the posted form and session data. Two static tables map each accepted document type to
 * the content types that uploads are checked against.
 */
using System;
using System.Collections.Generic;
using System.Web;
using Benchmark.Core;

namespace BenchmarkWeb.Handlers
{
  public class DocumentTemplateInput
  {
    /// <summary>
    /// Used by version uploads: Word or PDF. The key found for a content type is stored by its enum
    /// name.
    /// </summary>
    public static Dictionary<DocumentType, string[]> SupportedTemplateVersionTypes = new Dictionary<DocumentType, string[]>
    {
      { DocumentType.Word, new[] { "application/vnd.openxmlformats-officedocument.wordprocessingml.document" } },
      { DocumentType.PDF, new[] { "application/pdf" } }
    };

    /// <summary>
    /// Used by whole-template uploads, which accept Word only.
    /// </summary>
    public static Dictionary<DocumentType, string[]> SupportedTemplateTypes = new Dictionary<DocumentType, string[]>
    {
      { DocumentType.Word, new[] { "application/vnd.openxmlformats-officedocument.wordprocessingml.document" } }
    };

    public HttpContext Context { get; set; }
    public string CaseNumber { get; set; }
    /// <summary>
    /// Raw field-value string taken from the posted form or the session; the template services
    /// receive it unparsed.
    /// </summary>
    public string FieldValues { get; set; }
    public string Title { get; set; }
    public string Description { get; set; }
    public bool PromptForCaseEvent { get; set; }
    public string Folder { get; set; }
    public string Subfolder { get; set; }
    public string Parties { get; set; }
    public string Prompts { get; set; }
    public string CourtTypes { get; set; }
    public int DocketCodeId { get; set; }
    public int ActionID { get; set; }
    public int DocumentTemplateType { get; set; }
    public int DocumentWorkQueue { get; set; }
    public int CaseId { get; set; }
    public int TemplateId { get; set; }
    public bool IsVersion { get; set; }
    public bool IsSigned { get; set; }
    public bool InQueue { get; set; }
    public bool Efile { get; set; }
    /// <summary>
    /// Zero means the signed-in user's party for signatures and PDF rendering.
    /// </summary>
    public int PartyId { get; set; }
    public bool Documents { get; set; }
    /// <summary>
    /// When set, download results are handed to this callback instead of the HTTP response.
    /// </summary>
    public Action<byte[]> GetBytes { get; set; }
    public SignatureBlockSizeAndLocation SignatureSizeAndLocation { get; set; }
  }
}
