using AutoMapper;
using Benchmark.Core;
using Benchmark.Core.Database;
using Benchmark.Core.Entities;
// using Benchmark.Core.Extensions; (declared nowhere in the suite)
using Benchmark.Core.Model;
// using Benchmark.Data.Extensions; (declared nowhere in the suite)
using FENRIZA.Court.Business;
using FastMember; // was FENRIZA.Shared.FastMember, the vendored copy of the FastMember package
using FENRIZA.Shared.Serialization;
using FENRIZAXmlSerialization = FENRIZA.Shared.Serialization.FENRIZAXmlSerialization; // 010 has a class of the same name
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;

namespace Benchmark.Data
{
	public class dalEFile : baseDal, IEFile, IDAL, IdalEFileDataService
	{
		#region Fields

		private const string spMyFilings = "Web_eFileForParty";
		private const string spMyFilingsDateRange = "Web_eFileForPartyDateRange";

		private readonly ISettings _settings;

		/// <summary>
		/// Maps RowStyle values to ApplicationTemplateDataType
		/// </summary>
		private readonly Dictionary<string, ApplicationTemplateDataType> _rowStyleToDataType = new Dictionary<string, ApplicationTemplateDataType>()
		{
			{ "NUMBER", ApplicationTemplateDataType.Number },
			{ "CHECKBOX", ApplicationTemplateDataType.CheckBox },
			{ "DATE", ApplicationTemplateDataType.Date }
		};

		/// <summary>
		/// Maps C# .NET Reflection types to ApplicationTemplateDataType.
		/// </summary>
		private readonly Dictionary<string, ApplicationTemplateDataType> _typeToDataType = new Dictionary<string, ApplicationTemplateDataType>()
		{
			{ "Int32", ApplicationTemplateDataType.Number },
			{ "Int64", ApplicationTemplateDataType.Number },
			{ "DateTime", ApplicationTemplateDataType.Date },
			{ "Boolean", ApplicationTemplateDataType.CheckBox }
		};

		#endregion

		#region Constructor

		public dalEFile(ConnectionInfo connection, IUser user, ICache cache)
			: base(connection, user, cache)
		{
			_settings = new dalSettings(connection, user, cache);
		}

		#endregion

		/// <summary>
		/// Get efile information with efile id
		/// </summary>
		/// <param name="eFileId"></param>
		public eFile GetEfile(int eFileId)
		{
			cEfile efile;
			cEfileDocuments efileDocuments;
			cEfilePartys efileParties;
			cEFileParcel efileParcel;
			cEFileReRecordings reRecordings;

			using (var cmd = NewCommand("Web_GeteFileByeFileId"))
			{
				cmd.NewParameter.Int32Parameter("@EfileId", eFileId);
				cmd.NewParameter.Int32Parameter("@PartyId", User.PartyId);

				using (var reader = cmd.ExecuteReader())
				{
					efile = reader.ReaderToCoreObject<cEfile>(false);
					// The procedure returns result sets in a fixed order: filing, documents,
					// parties, addresses, phones, parcel, re-recordings. Each NextResult must stay
					// in step with that order, even for the address and phone sets whose results
					// are discarded.
					reader.NextResult();
					efileDocuments = reader.ReaderToCoreObjectCollection<cEfileDocuments, cEfileDocument>(false);
					reader.NextResult();
					efileParties = reader.ReaderToCoreObjectCollection<cEfilePartys, cEfileParty>(false);
					reader.NextResult();
					reader.ReaderToCoreObjectCollection<cEFilePartyAddresss, cEFilePartyAddress>(false);
					reader.NextResult();
					reader.ReaderToCoreObjectCollection<cEFilePartyPhones, cEFilePartyPhone>(false);
					reader.NextResult();
					efileParcel = reader.ReaderToCoreObject<cEFileParcel>(false);
					reader.NextResult();
					reRecordings = reader.ReaderToCoreObjectCollection<cEFileReRecordings, cEFileReRecording>(false);
				}
			}

			// A missing row or an EfileID of zero or less means the filing was not found for this
			// user's party, and null is returned.
			if (efile != null && efile.EfileID > 0)
			{
				// Mapper.Initialize replaces the static AutoMapper configuration on every call, so
				// any other map set up elsewhere is lost after this runs.
				Mapper.Initialize(x =>
				{
					x.CreateMap<cEfile, eFile>()
						.ForMember(y => y.CourtType,
							y => y.MapFrom(z => z.CourtTypeId))
						.ForMember(y => y.CaseType,
							y => y.MapFrom(z => z.CaseTypeId))
						.ForMember(y => y.Existing,
							y => y.MapFrom(z => z.EfileType == "Existing"));

					x.CreateMap<cEFileParcel, eFileParcel>();
					x.CreateMap<cEfile, eFileForeclosure>();
					x.CreateMap<cEFileParcel, eFileForeclosure>();
					x.CreateMap<cEFileReRecording, eFileReRecording>();

					x.CreateMap<cEfileParty, eFileParty>()
						.ForMember(y => y.Party,
							y => y.MapFrom(z => Mapper.Map<Party>(z)))
						.ForMember(y => y.CasePartyType,
							y => y.MapFrom(z => Mapper.Map<CourtCasePartyType>(z)));

					x.CreateMap<cEfileParty, CourtCasePartyType>();
					x.CreateMap<cEfileParty, Party>();

					x.CreateMap<cEfileDocument, eFileDocument>();
				});

				eFile efileT = Mapper.Map<eFile>(efile);
				efileT.PartyTypes = GetCasePartyTypesForCourtType(efileT.CourtType, efileT.CaseType);

				// Foreclosure is filled from the parcel row, not from the filing, and
				// re-recordings are attached only when a parcel exists.
				if (efileParcel != null && efileParcel.EFileParcelID > 0)
				{
					efileT.Parcel = Mapper.Map<eFileParcel>(efileParcel);
					efileT.Foreclosure = Mapper.Map<eFileForeclosure>(efileParcel);
					efileT.Foreclosure.ReRecordings = Mapper.Map<List<eFileReRecording>>(reRecordings);
				}
				if (efileParties != null && efileParties.Count() > 0)
				{
					efileT.Parties = Mapper.Map<eFileParties>(efileParties);
				}
				if (efileDocuments != null && efileDocuments.Count() > 0)
				{
					efileT.Documents = Mapper.Map<eFileDocuments>(efileDocuments);
				}
				return efileT;
			}
			return null;
		}

		/// <summary>
		/// Gets the case party types associated with the court type and case type.
		/// </summary>
		/// <param name="courtTypeId"></param>
		/// <returns></returns>
		public CourtCasePartyTypes GetCasePartyTypesForCourtType(int courtTypeId, int caseTypeId)
		{
			return Get<CourtCasePartyTypes, CourtCasePartyType>("Web_GetCasePartyTypesForCourtTypeAndCaseType",
				new { CourtTypeID = courtTypeId, CaseTypeID = caseTypeId });
		}

		public CourtCaseTypes GetCaseTypes(int courtTypeId)
		{
			CourtCaseTypes coll = new CourtCaseTypes();
			using (dalCommand cmd = NewCommand("Web_GeteFileCaseTypes"))
			{
				cmd.NewParameter.Int32Parameter("@CourtTypeId", courtTypeId);

				using (System.Data.Common.DbDataReader reader = cmd.ExecuteReader())
				{
					coll = reader.ReaderToCoreObjectCollection<CourtCaseTypes, CourtCaseType>(true);
				}
			}
			return coll;
		}

		public CourtCaseCourtTypes GetCourtTypes()
		{
			CourtCaseCourtTypes coll = new CourtCaseCourtTypes();
			using (dalCommand cmd = NewCommand("Web_GeteFileCourtTypes"))
			{
				using (System.Data.Common.DbDataReader reader = cmd.ExecuteReader())
				{
					coll = reader.ReaderToCoreObjectCollection<CourtCaseCourtTypes, CourtCaseCourtType>(true);
				}
			}
			return coll;
		}

		/// <summary>
		/// Get the docket codes for an eFile
		/// </summary>
		/// <param name="courtTypeId"></param>
		/// <param name="caseTypeId"></param>
		/// <returns></returns>
		public DocketCodes GetDocketCodes(int courtTypeId, int caseTypeId)
		{
			DocketCodes coll = new DocketCodes();
			using (dalCommand cmd = NewCommand("Web_GetEfileDocketCodes"))
			{
				cmd.NewParameter.Int32Parameter("@CourtTypeID", courtTypeId);
				cmd.NewParameter.Int32Parameter("@CaseTypeID", caseTypeId);
				cmd.NewParameter.Int32Parameter("@PartyID", _user.PartyId);

				using (System.Data.Common.DbDataReader reader = cmd.ExecuteReader())
				{
					coll = reader.ReaderToCoreObjectCollection<DocketCodes, DocketCode>(true);
				}
			}
			// When the case type has no docket codes, the call is repeated with case type 0 to
			// fall back to the codes for the court type alone.
			if (coll == null || coll.Count == 0)
			{
				using (dalCommand cmd = NewCommand("Web_GetEfileDocketCodes"))
				{
					cmd.NewParameter.Int32Parameter("@CourtTypeID", courtTypeId);
					cmd.NewParameter.Int32Parameter("@CaseTypeID", 0);
					cmd.NewParameter.Int32Parameter("@PartyID", _user.PartyId);

					using (System.Data.Common.DbDataReader reader = cmd.ExecuteReader())
					{
						coll = reader.ReaderToCoreObjectCollection<DocketCodes, DocketCode>(true);
					}
				}
			}
			return coll;
		}

		public eFiles GetFilingsForParty(int partyId)
		{
			eFiles coll = new eFiles();
			using (dalCommand cmd = NewCommand(spMyFilings))
			{
				cmd.NewParameter.Int32Parameter("@PartyID", partyId);

				using (System.Data.Common.DbDataReader reader = cmd.ExecuteReader())
				{
					coll = reader.ReaderToCoreObjectCollection<eFiles, eFile>(true);
				}
			}

			return coll;
		}

		public eFiles GetFilingsForPartyDateRange(int partyId, DateTime fromDate, DateTime toDate)
		{
			eFiles coll = new eFiles();
			using (dalCommand cmd = NewCommand(spMyFilingsDateRange))
			{
				cmd.NewParameter.Int32Parameter("@PartyID", partyId);
				cmd.NewParameter.DateTimeParameter("@FromDate", fromDate);
				cmd.NewParameter.DateTimeParameter("@ToDate", toDate);

				using (System.Data.Common.DbDataReader reader = cmd.ExecuteReader())
				{
					coll = reader.ReaderToCoreObjectCollection<eFiles, eFile>(true);
				}
			}

			return coll;
		}

		/// <summary>
		/// Grabs all the linked data from case and the specified child collections and populates the templates.
		/// Only handles linked data from several tables
		/// </summary>
		/// <param name="templates">
		/// Templates must be passed in ALREADY ORDERED by Table, and groups should be grouped by table as well.
		/// </param>
		public List<List<ApplicationTemplate>> FillCaseDataForTemplates(cCase c, List<List<ApplicationTemplate>> templates)
		{
			return HandleCaseDataForTemplates(c, templates, false);
		}

		/// <summary>
		/// Saves data to the case for the provided templates.
		/// Re-use of the templates to pull data from the case works becuase setting invalidType(s) is only done in the template, not the application.
		/// </summary>
		/// <param name="c"></param>
		/// <param name="templates">
		/// Templates must be passed in ALREADY ORDERED by Table, and groups should be grouped by table as well.
		/// </param>
		/// <returns></returns>
		public List<List<ApplicationTemplate>> SaveCaseDataForTemplates(cCase c, List<List<ApplicationTemplate>> templates)
		{
			return HandleCaseDataForTemplates(c, templates, true);
		}

		/// <summary>
		/// Handles the set and get data from templates and case collections
		/// </summary>
		/// <param name="c"></param>
		/// <param name="templates"></param>
		/// <param name="save"></param>
		/// <returns></returns>
		private static List<List<ApplicationTemplate>> HandleCaseDataForTemplates(cCase c, List<List<ApplicationTemplate>> templates, bool save)
		{
			foreach (List<ApplicationTemplate> group in templates)
			{
				foreach (IGrouping<string, ApplicationTemplate> tableGroup in group
					//Exclude items that aren't a direct reference to the db/case/objects
					.Where(t => !string.IsNullOrWhiteSpace(t.FieldTableName) && !string.IsNullOrWhiteSpace(t.FieldName))
					.GroupBy(t => t.FieldTableName))
				{
					string tableName = tableGroup.Key;
					ObjectAccessor access = null;
					switch (tableName)
					{
						case "tblCase":
							access = ObjectAccessor.Create(c);
							break;
						case "tblCaseMarriage":
							// Marriage fields always go to the first marriage record, created
							// empty when the case has none, so a save never lacks a target.
							if (c.CaseMarriages.Count() == 0)
							{
								c.CaseMarriages.CreateNew();
							}
							access = ObjectAccessor.Create(c.CaseMarriages.Items[0]);
							break;
					}
					// Only tblCase and tblCaseMarriage get one accessor for the whole group; every
					// other table resolves a party accessor per item, because each item's General
					// value can point at a different party.
					bool isPartyTable = access == null;

					foreach (ApplicationTemplate item in tableGroup)
					{
						// An unknown table name that SetPartyAccess also rejects leaves access
						// null, and the item is skipped with no ParseError.
						if (access == null)
						{
							access = SetPartyAccess(c, tableName, item);
						}

						if (access != null)
						{
							try
							{
								if (save)
								{
									// Save converts the text value to the runtime type of the
									// current field value, or to the declared property type when
									// that value is null; a failed conversion lands in ParseError
									// instead of stopping the loop.
									object current = access[item.FieldName];
									System.Type targetType = current != null ? current.GetType() : access.Target.GetType().GetProperty(item.FieldName).PropertyType;
									access[item.FieldName] = Convert.ChangeType(item.FieldValue, Nullable.GetUnderlyingType(targetType) ?? targetType);
								}
								else
								{
									item.FieldValue = Convert.ToString(access[item.FieldName]);
								}
							}
							catch (Exception error)
							{
								item.ParseError = "Error parsing TableName (" + item.FieldTableName +
									") Field (" + item.FieldName + ") - " + error.Message;
							}

							if (isPartyTable)
							{
								// Reset so the next item in a party table picks its own party
								// through SetPartyAccess rather than reusing this one.
								access = null;
							}
						}
					}
				}
			}

			return templates;
		}

		/// <summary>
		/// Loads the templates for the specified court type (and corvenient application). The group provided may be fresh from the db call.
		/// </summary>
		/// <param name="group"></param>
		/// <returns></returns>
		public CourtTypeApplicationTemplate LoadApplicationTemplate(CourtTypeApplicationGroup group)
		{
			Assembly biz = typeof(cCase).Assembly;
			TypeAccessor lookupTypeAccess = TypeAccessor.Create(typeof(Lookup));
			Dictionary<string, System.Type> tempCourtType = new Dictionary<string, System.Type>();

			var final = new CourtTypeApplicationTemplate
			{
				CourtTypeID = group.CourtTypeID,
				Templates = new List<List<ApplicationTemplateItem>>()
			};
			foreach (List<ApplicationTemplate> templates in group.Templates)
			{
				Dictionary<string, List<int>> checkboxQuestions = new Dictionary<string, List<int>>();
				List<ApplicationTemplateItem> items = new List<ApplicationTemplateItem>();
				foreach (ApplicationTemplate t in templates)
				{
					if (t.FieldTableName != null && !tempCourtType.ContainsKey(t.FieldTableName))
					{
						// The business type name is built from the table name, for example
						// tblCaseParty gives FENRIZA.Court.Business.cCaseParty. Note that Replace
						// changes every "tbl" in the name, and an unmatched name stores null.
						tempCourtType.Add(t.FieldTableName, biz.GetType("FENRIZA.Court.Business." + t.FieldTableName.Replace("tbl", "c")));
					}
					// A null ObjectType counts as not a document template.
					bool isDoc = t.ObjectType?.Equals("documenttemplate", StringComparison.CurrentCultureIgnoreCase) ?? false;
					ApplicationTemplateDataType dataType = ApplicationTemplateDataType.Text;
					string checkBoxText = string.Empty;
					List<int> otherInputs = null;
					bool isOtherInput = false;
					List<ApplicationTemplateOption> options = null;
					// Headers take the Header data type before any field check, so they never get
					// lookup options or a reflected type.
					if ("HEADER".Equals(t.ObjectType, StringComparison.CurrentCultureIgnoreCase))
					{
						dataType = ApplicationTemplateDataType.Header;
					}
					//We use append object types to stick an object type on form objects.
					else if (!string.IsNullOrWhiteSpace(t.FieldName) &&
						(isDoc || !string.IsNullOrWhiteSpace(t.FieldTableName)))
					{
						//Handle lookup fields

						//Handle special data (hopefully just template data so we can leave this as generic)
						if ("G.LOOKUPS".Equals(t.DisplayClass, StringComparison.CurrentCultureIgnoreCase) &&
							!string.IsNullOrWhiteSpace(t.DisplayFilter) &&
							!string.IsNullOrWhiteSpace(t.DisplayFieldName) &&
							!string.IsNullOrWhiteSpace(t.DisplayValueField) &&
							!string.IsNullOrWhiteSpace(t.DisplayDescriptionField))
						{
							SetApplicationLookupField(lookupTypeAccess, t, ref dataType, ref options);
						}
						//Handle docuement type, which isn't a traditional type 
						else if (isDoc)
						{
							//RowStyle allows for future chnages in the document template if necessary.
							string rowStyle = t.RowStyle.ToUpper();

							//I assigned the question to all check box...so the questions can be grouped. New technique for templates built 2018-09
							// when groups are created. Templates created before/during 2018-09 don't do this and have no other applicable
							// way to group checkbox together at this point.
							if (t.RowStyle.StartsWith("checkbox_", StringComparison.CurrentCultureIgnoreCase))
							{
								// For a RowStyle such as "checkbox_Yes", the text after the first
								// underscore ("Yes") becomes the checkbox label, and the style is
								// treated as CHECKBOX.
								checkBoxText = t.RowStyle.Split('_')[1];
								rowStyle = "CHECKBOX";

								// The first checkbox for a question owns the list of the ids of
								// later checkboxes with the same question, and those later ones
								// are marked as other inputs. The list is filled in place as more
								// checkboxes arrive, and grouping is only within one template
								// group.
								if (!checkboxQuestions.ContainsKey(t.FieldQuestion))
								{
									checkboxQuestions.Add(t.FieldQuestion, new List<int>());
									otherInputs = checkboxQuestions[t.FieldQuestion];
								}
								else
								{
									checkboxQuestions[t.FieldQuestion].Add(t.TemplateObjectId);
									isOtherInput = true;
								}
							}

							if (_rowStyleToDataType.ContainsKey(rowStyle))
							{
								dataType = _rowStyleToDataType[rowStyle];
							}
						}
						else
						{
							// The property type decides the data type; types not in the map, such
							// as string or nullable types, stay Text.
							PropertyInfo info = tempCourtType[t.FieldTableName].GetProperty(t.FieldName);

							if (_typeToDataType.ContainsKey(info.PropertyType.Name))
							{
								dataType = _typeToDataType[info.PropertyType.Name];
							}
						}
					}

					items.Add(new ApplicationTemplateItem
					{
						TemplateObjectID = t.TemplateObjectId,
						DataFormat = t.DataFormat?.Trim(),
						DataTypeEnum = dataType,
						IsDocumentTemplate = isDoc,
						FieldQuestion = t.FieldQuestion,
						FieldReadOnly = t.FieldReadOnly,
						Tooltip = t.TooltipText,
						Options = options,
						Required = t.IsRequired,
						Value = t.DefaultValue,
						FieldName = t.FieldName,
						FieldTableName = t.FieldTableName,
						CheckBoxText = checkBoxText,
						OtherInputs = otherInputs,
						IsOtherInput = isOtherInput
					});
				}
				final.Templates.Add(items);
			}

			return final;
		}

		/// <summary>
		/// Sets the lookup type of a template that uses the lookup filter.
		/// </summary>
		/// <param name="lookupTypeAccess"></param>
		/// <param name="template"></param>
		/// <param name="dataType"></param>
		/// <param name="options"></param>
		private void SetApplicationLookupField(TypeAccessor lookupTypeAccess, ApplicationTemplate template, ref ApplicationTemplateDataType dataType,
			ref List<ApplicationTemplateOption> options)
		{
			try
			{
				FilterValue filter = FENRIZAXmlSerialization.Deserialize<FilterValue>(template.DisplayFilter);

				if (!string.IsNullOrWhiteSpace(filter.Field) && !string.IsNullOrWhiteSpace(filter.Value))
				{
					options = new List<ApplicationTemplateOption>();
					foreach (Lookup l in _settings.GetLookupsByFilter(filter.Field, filter.Value))
					{
						bool addOption = false;
						// An option is dropped as soon as one additional filter with a field names
						// a lookup property whose value differs, ignoring case. Filters whose
						// property cannot be read are ignored.
						foreach (FilterValue additionalFilter in filter.AdditionalFilters)
						{
							if (!string.IsNullOrWhiteSpace(additionalFilter.Field))
							{
								try
								{
									if (!additionalFilter.Value.Equals(Convert.ToString(lookupTypeAccess[l, additionalFilter.Field]), StringComparison.CurrentCultureIgnoreCase))
									{
										addOption = true;
										break;
									}
								}
								catch { }
							}
						}

						if (!addOption)
						{
							options.Add(new ApplicationTemplateOption
							{
								Value = Convert.ToString(lookupTypeAccess[l, template.DisplayValueField]),
								Description = Convert.ToString(lookupTypeAccess[l,
									template.DisplayDescriptionField])
							});
						}
					}

					// The item becomes a drop-down once the main filter has a field and a value,
					// even if every option is filtered out.
					dataType = ApplicationTemplateDataType.DropDown;
				}
			}
			catch (Exception error)
			{
				// Any failure while deserializing or querying is kept on the template, and the
				// item keeps its prior data type.
				template.ParseError = error.ToString();
			}
		}

		/// <summary>
		/// Helper to handle table name logic
		/// </summary>
		/// <param name="table"></param>
		/// <returns></returns>
		private static ObjectAccessor SetPartyAccess(cCase c, string table, ApplicationTemplate item)
		{
			cCaseParty p = null;
			//Party Direct, General 2 is PRIMARY, 3 is SECONDARY
			if (item.General == 2)
			{
				// For primary (General 2) the first plaintiff is preferred and the first defendant
				// is the fallback; secondary (General 3) uses only the first defendant.
				if (c.FirstPlaintiff?.Party != null)
				{
					p = c.FirstPlaintiff;
				}
				else if (c.FirstDefendant?.Party != null)
				{
					p = c.FirstDefendant;
				}
			}
			else if (item.General == 3)
			{
				if (c.FirstDefendant?.Party != null)
				{
					p = c.FirstDefendant;
				}
			}

			if (p == null)
			{
				return null;
			}

			switch (table)
			{
				case "tblParty":
					return ObjectAccessor.Create(p.Party);
				case "tblPartyName":
					if (p.Party.PartyNames.Count() == 0)
					{
						p.Party.PartyNames.CreateNew();
					}
					return ObjectAccessor.Create(p.Party.PrimaryPartyName);
				case "tblCaseParty":
				// tblCaseParty fields are read from and written to the party's current address,
				// not to the case party itself.
				case "tblPartyAddress":
					if (p.Party.PartyAddresses.Count() == 0)
					{
						p.Party.PartyAddresses.CreateNew();
					}
					// The current address is marked active on both load and save, so even a read
					// changes the party.
					p.Party.CurrentAddress.Active = true;

					return ObjectAccessor.Create(p.Party.CurrentAddress);
				case "tblPartyPhone":
					if (p.Party.PartyPhones.Count() == 0)
					{
						p.Party.PartyPhones.CreateNew();
					}
					return ObjectAccessor.Create(p.Party.PrimaryPhone);
				case "tblCasePartyAttribute":
					if (p.CasePartyAttributes.Count() == 0)
					{
						p.CasePartyAttributes.CreateNew();
					}
					return ObjectAccessor.Create(p.CasePartyAttributes.Items[0]);
				case "tblPartyEMail":
					cPartyEMail email = null;
					if (p.Party.PartyEMails.Count() == 0)
					{
						email = p.Party.PartyEMails.CreateNew();
					}

					// Any ObjectType other than empty or PRIMARY selects or creates an email of
					// that type, stored upper-cased.
					if (!string.IsNullOrWhiteSpace(item.ObjectType) && !string.Equals(item.ObjectType, "PRIMARY", StringComparison.CurrentCultureIgnoreCase))
					{
						email = p.Party.PartyEMails.FirstOrDefault(e => string.Equals(e.EMailType, item.ObjectType, StringComparison.CurrentCultureIgnoreCase)) ?? p.Party.PartyEMails.CreateNew();
						email.EMailType = item.ObjectType.ToUpper();
					}
					else
					{
						// For a primary email the order is: the one just created, then one typed
						// PRIMARY, then the first untyped one, then a new one. Whichever is chosen
						// is set to PRIMARY.
						if (email == null)
						{
							email = p.Party.PartyEMails.FirstOrDefault(e => string.Equals(e.EMailType, "PRIMARY", StringComparison.CurrentCultureIgnoreCase));
						}
						if (email == null)
						{
							email = p.Party.PartyEMails.FirstOrDefault(e => string.IsNullOrWhiteSpace(e.EMailType));
						}
						if (email == null)
						{
							email = p.Party.PartyEMails.CreateNew();
						}
						email.EMailType = "PRIMARY";
					}
					email.Active = true;
					return ObjectAccessor.Create(email);
				default:
					return null;
			}
		}

		Benchmark.Core.ICache IDAL.Cache => base.Cache;
	}
}
