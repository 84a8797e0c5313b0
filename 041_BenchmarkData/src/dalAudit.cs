/*
 * Reads audit records through stored procedures, with one method for each kind of key. Each method
 * follows the same pattern: it creates a command for the procedure, binds a single parameter, and
 * executes a reader. It then maps the rows into an Audits collection of Audit objects through
 * Utl.ReaderToCoreObjectCollection. Using blocks dispose the reader and then the command after the
 * collection is returned, even if execution or mapping throws. String parameters pass the caller's
 * ID text through unchanged, so any parsing of it happens in the procedure.
 */
using System.Data.Common;
using Benchmark.Core;
using Benchmark.Core.Database;

namespace Benchmark.Data {
  /// <summary>
  /// Database Access Layer object for Audit table.
  /// </summary>
  public class dalAudit : baseDal, IAudit, IDAL {
    /// <summary>
    /// Database option for Audit table.
    /// </summary>
    public Options Option { get; set; }

    /// <summary>
    /// Database access object for Audit.
    /// </summary>
    /// <param name="connection"></param>
    /// <param name="user"></param>
    /// <param name="cache"></param>
    public dalAudit(ConnectionInfo connection, IUser user, ICache cache) : base(connection, user, cache) {
    }

    /// <summary>
    /// Gets a collection of Audits using Event IDs.
    /// </summary>
    /// <param name="eventIds"></param>
    /// <returns></returns>
    public Audits GetAuditForEvent(string eventIds) {
      using (dalCommand command = base.NewCommand(@"Web_GetAuditForEvent")) {
        command.NewParameter.StringParameter(@"@EventIds", eventIds);
        using (System.Data.Common.DbDataReader reader = command.ExecuteReader()) {
          // The return value is computed inside both using blocks, so it exists before the reader
          // and command are disposed.
          return Utl.ReaderToCoreObjectCollection<Audits, Audit>(reader, true);
        }
      }
    }

    public Audits GetAuditForCaseEvents(string caseEventIds) {
      using (dalCommand command = base.NewCommand(@"Web_GetAuditForCaseEvents")) {
        // Case event IDs are bound under the same @EventIds name as the event methods, so only the
        // procedure name differs.
        command.NewParameter.StringParameter(@"@EventIds", caseEventIds);
        using (System.Data.Common.DbDataReader reader = command.ExecuteReader()) {
          return Utl.ReaderToCoreObjectCollection<Audits, Audit>(reader, true);
        }
      }
    }

    /// <summary>
    /// This has the same signature and parameter as GetAuditForEvent. The two methods differ only
    /// in which procedure the server runs.
    /// </summary>
    public Audits GetAuditForCaseEventsByEvent(string eventIds) {
      using (dalCommand command = base.NewCommand(@"Web_GetAuditForCaseEventsByEvent")) {
        command.NewParameter.StringParameter(@"@EventIds", eventIds);
        using (System.Data.Common.DbDataReader reader = command.ExecuteReader()) {
          return Utl.ReaderToCoreObjectCollection<Audits, Audit>(reader, true);
        }
      }
    }

    public Audits GetAuditForDocumentTemplateVersion(int documentTemplateId) {
      using (dalCommand command = base.NewCommand(@"Web_GetAuditForDocumentTemplateVersion")) {
        // This is the only lookup keyed by a single integer, so it is bound as a 32-bit parameter
        // rather than a string.
        command.NewParameter.Int32Parameter(@"@DocumentTemplateId", documentTemplateId);
        using (System.Data.Common.DbDataReader reader = command.ExecuteReader()) {
          return Utl.ReaderToCoreObjectCollection<Audits, Audit>(reader, true);
        }
      }
    }

    public Audits GetAuditForInCourt(string inCourtIds) {
      using (dalCommand command = base.NewCommand(@"Web_GetAuditForInCourt")) {
        // In-court IDs follow the same string pass-through pattern under their own parameter name.
        command.NewParameter.StringParameter(@"@InCourtIds", inCourtIds);
        using (System.Data.Common.DbDataReader reader = command.ExecuteReader()) {
          return Utl.ReaderToCoreObjectCollection<Audits, Audit>(reader, true);
        }
      }
    }

    public Audits GetAuditForPackage(string packageIds) {
      using (dalCommand command = base.NewCommand(@"Web_GetAuditForPackage")) {
        // Package IDs follow the same string pass-through pattern under their own parameter name.
        command.NewParameter.StringParameter(@"@PackageIds", packageIds);
        using (System.Data.Common.DbDataReader reader = command.ExecuteReader()) {
          return Utl.ReaderToCoreObjectCollection<Audits, Audit>(reader, true);
        }
      }
    }
  }
}
