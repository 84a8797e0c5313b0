/*
 * Checks that GetCase on case number 2019-CA-000123 answers with a civil case whose activity
 * status names the case it was consolidated to. A CourtDatabase fake answers each command by its
 * text through db.Answer. Each stored procedure the lookup runs gets a small DataTable built by
 * Table, CaseById or Settings, and any query reading tblSetting by group gets the settings table.
 * The request runs inside a ServiceSettings scope that is given the fake's connection string and
 * the settings group Court. TableOf shapes the case and setting tables from their classes'
 * DBColumn properties.
 */
using System;
using System.Data;
using System.Linq;
using BMCMS.Services;
using BusinessTestDoubles;
using FENRIZA.Court.Business;
using FENRIZA.SharedRemoting.Attributes;
using Niem.NiemCore.v20;
using Oasis.LegalXml.CourtFiling.v40.CaseQuery;
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;
using Xunit;

namespace BMCMS.Tests
{
    /// <summary>
    /// The case status of GetCase's answer, which the service reads through the court's own case objects
    /// (010 cGlobal/cCase) over the court database on the fake SQL Server of 127.0.0.1.
    /// </summary>
    [Collection("BMCMS settings")]
    public class CaseStatusTests
    {
        /// <summary>The columns of a 010 table class (its DBColumn properties), no rows.</summary>
        private static DataTable TableOf(Type rowType)
        {
            var t = new DataTable();
            foreach (var p in rowType.GetProperties())
            {
                // Properties without a DBColumn attribute, inherited ones included, are skipped,
                // and so is a name already added. A property redeclared in a derived class appears
                // twice in GetProperties, and adding its name again would make Columns.Add throw.
                if (Attribute.GetCustomAttribute(p, typeof(DBColumn), true) == null || t.Columns.Contains(p.Name)) continue;
                t.Columns.Add(p.Name, p.PropertyType);
            }
            return t;
        }

        /// <summary>Case 900 (2019-CA-000123) was consolidated into case 901 (2020-CA-000777).</summary>
        private static DataTable CaseById(int id)
        {
            var t = TableOf(typeof(cCase));
            // Any id other than 900 or 901 gets the columns with no rows. The expected status text
            // carries 2020-CA-000777, which only the 901 row holds, so the lookup has to reach
            // case 901 through 900's ConsolidatedToCaseID.
            if (id == 900) t.Rows.Add(Row(t, 900, "2019-CA-000123", "DOE V ROE", 901));
            if (id == 901) t.Rows.Add(Row(t, 901, "2020-CA-000777", "ROE V DOE", 0));
            return t;
        }

        private static DataRow Row(DataTable t, int id, string number, string style, int consolidatedTo)
        {
            DataRow r = t.NewRow();
            r["CaseID"] = id;
            r["CaseNumber"] = number;
            r["CaseStyle"] = style;
            // Court type 1 is the one that Web_GetCase, Web_GetCourtTypePresentations and
            // Web_GeteFileCourtTypes answer with.
            r["CourtTypeID"] = 1;
            r["ConsolidatedToCaseID"] = consolidatedTo;
            return r;
        }

        /// <summary>
        /// The court's settings at their defaults, but with parent case styles on: with them off, 010's
        /// cCase drops the loaded case style and the web case load (Benchmark.Data) fails on it.
        /// </summary>
        private static DataTable Settings()
        {
            var t = TableOf(typeof(cSetting));
            foreach (var p in typeof(cSettings).GetProperties())
            {
                // Properties of cSettings without a SettingsItem attribute get no row.
                var item = (SettingsItem)Attribute.GetCustomAttribute(p, typeof(SettingsItem), true);
                if (item == null) continue;
                DataRow r = t.NewRow();
                // One row is added per pass, so the ids run 100, 101, 102 and on, one for each
                // setting.
                r["SettingID"] = 100 + t.Rows.Count;
                r["SettingGroup"] = "Court";
                r["SettingKey"] = p.Name;
                r["SettingValue"] = p.Name == "UseParentCaseStyle" ? "True" : item.DefaultValue;
                t.Rows.Add(r);
            }
            return t;
        }

        private static DataTable Table(params object[] columnsAndValues)
        {
            var t = new DataTable();
            // The arguments alternate name and value: Table("CaseId", 900) gives one int column
            // CaseId with one row holding 900. An odd last argument is dropped by the halving, and
            // a null value throws at GetType.
            var values = new object[columnsAndValues.Length / 2];
            for (int i = 0; i < values.Length; i++)
            {
                t.Columns.Add((string)columnsAndValues[2 * i], columnsAndValues[2 * i + 1].GetType());
                values[i] = columnsAndValues[2 * i + 1];
            }
            t.Rows.Add(values);
            return t;
        }

        [Fact]
        public void GetCase_of_a_consolidated_case_reports_the_case_it_was_consolidated_to_as_its_status()
        {
            using (var db = new CourtDatabase(7, "Court"))
            using (new ServiceSettings("ConnectionString", db.ConnectionString, "SettingsGroup", "Court"))
            {
                db.Answer = call =>
                {
                    switch (call.Text)
                    {
                        case "EXEC Web_CaseIdByCaseNumber": return Table("CaseId", 900);
                        case "EXEC Web_GetCase":
                            return Table("CaseId", 900, "CaseNumber", "2019-CA-000123", "CaseStatus", "OPEN",
                                "StatusDate", new DateTime(2024, 5, 6), "CaseSecurity", 0, "CourtTypeID", 1);
                        case "EXEC Web_GetCourtTypePresentations": return Table("CourtTypeId", 1, "CaseTypeId", 0);
                        case "EXEC Web_GeteFileCourtTypes": return Table("CourtTypeId", 1, "CourtType", "CA", "Category", "Civil");
                        // The parameter is converted, so a call for 900 and a later one for 901
                        // each get their own row.
                        case "EXEC win_CaseByID_2_4": return CaseById(Convert.ToInt32(call.Values["@CaseID"]));
                        // The service's role may view but not update the court type's cases, so the
                        // consolidated case loads read-only without its court type's edit rule.
                        case "EXEC win_LoadUserRoleRights_2_4":
                            return Table("RightCategory", "Case", "RightID", 40, "RightName", "AccessCourtType_", "RightPermission", 1,
                                "RoleActive", true, "RightType", "Right", "RoleDescription", "ANONYMOUS", "RoleID", 3, "RoleName", "Anonymous",
                                "RightDescription", "");
                    }
                    // Settings queries are matched by a part of their text; any other command gets
                    // null.
                    return call.Text.Contains("FROM tblSetting WHERE SettingGroup") ? Settings() : null;
                };

                var response = new CourtRecordMDE().GetCase(new GetCaseRequest
                {
                    CaseQueryMessage = new CaseQueryMessageType { CaseTrackingID = new Niem.Proxy.xsd.v20.String("2019-CA-000123") }
                });

                // ErrorCode "0" is expected in the answer's single error entry.
                Assert.Equal("0", response.CaseResponseMessage.Error.Single().ErrorCode.Value);
                StatusType status = Assert.IsType<Oasis.LegalXml.CourtFiling.v40.Civil.CivilCaseType>(response.CaseResponseMessage.Case).ActivityStatus.Single();
                // Web_GetCase stores OPEN, yet both texts must be the consolidation line, so the
                // stored status does not reach the answer for this case.
                Assert.Equal("CONSOLIDATED TO CASE: 2020-CA-000777", status.StatusText.Single().Value);
                Assert.Equal("CONSOLIDATED TO CASE: 2020-CA-000777", status.StatusDescriptionText.Single().Value);
                // The date still comes from Web_GetCase's StatusDate of case 900, not from the
                // case it was consolidated to.
                Assert.Equal(new DateTime(2024, 5, 6), Assert.IsType<Niem.Proxy.xsd.v20.DateTime>(status.StatusDate.Single().DateRepresentations.Single()).Value);
            }
        }
    }
}
