/*
 * Fills document template fields and prompt lists by evaluating "{{...}}" expressions with a
 * FENRIZAParser against a loaded case or another object such as an e-file, and writes edited
 * values back onto case objects. The public entry points build a cGlobal environment from the
 * connection's settings group, load a case, and pass it to ParseObject, ParseObjectInfo,
 * LoadPrompts or AddPrompts. Those methods reuse one parser, pointing its OwnerObject at each
 * collection item in turn and calling Parse. A dotted list field such as "party.name" is resolved
 * by pluralizing the leading name, evaluating it as a collection, and falling back to shorter or
 * longer dotted paths when that fails. Fields starting with loggedinuser., lawfirm. or
 * currentparty. are sent to fill methods through a dictionary that ConstructSpecialValues must
 * build before HandleSingleValues consults it.
 */
namespace Benchmark.Data
{
	using System;
	using System.Linq;
	using System.Collections.Generic;
	using System.Collections;
	using System.Text.RegularExpressions;
	using System.Data;
	using ElvaRo;
	using FastMember; // was FENRIZA.Shared.FastMember, the vendored copy of the FastMember package
	using FENRIZA.SharedRemoting;
	using FENRIZA.Court.Business;
	// using FENRIZA.Court.Business.Compare; (declared nowhere in the suite)
	using Benchmark.Core.Model;
	using Benchmark.Core;
	using DocumentTemplateFieldAndValue = Benchmark.Core.DocumentTemplateFieldAndValue; // 010 FENRIZA.Court.Business has a class of the same name
	using DocumentTemplateInformation = Benchmark.Core.DocumentTemplateInformation; // 010 FENRIZA.Court.Business has a class of the same name
	using DocumentTemplateFields = Benchmark.Core.DocumentTemplateFields; // 010 FENRIZA.Court.Business has a class of the same name
	using DocumentTemplateField = Benchmark.Core.DocumentTemplateField; // 010 FENRIZA.Court.Business has a class of the same name
	using DocumentTemplateList = Benchmark.Core.DocumentTemplateList; // 010 FENRIZA.Court.Business has a class of the same name
	using DocumentTemplateListPromptList = Benchmark.Core.DocumentTemplateListPromptList; // 010 FENRIZA.Court.Business has a class of the same name
	using DocumentTemplateDataField = Benchmark.Core.DocumentTemplateDataField; // 010 FENRIZA.Court.Business has a class of the same name
	using DocumentTemplateListValue = Benchmark.Core.DocumentTemplateListValue; // 010 FENRIZA.Court.Business has a class of the same name
	using DocumentTemplateListPromptRow = Benchmark.Core.DocumentTemplateListPromptRow; // 010 FENRIZA.Court.Business has a class of the same name
	// using Benchmark.Core.Extensions; (declared nowhere in the suite)

	public class dalDocumentTemplateHelper : baseDal, IDocumentTemplateHelper, IDAL
	{
		/// <summary>
		/// Set once ConstructSpecialValues has filled _specialValues, so the dictionary is built at
		/// most once per instance.
		/// </summary>
		private bool _specialValuesConstructed;
		/// <summary>
		/// Used only to look up stored field definitions by name in
		/// GetDocumentTemplateFieldsForInformation.
		/// </summary>
		private readonly dalDocumentTemplate _documentTemplate;
		/// <summary>
		/// Maps a lowercase field prefix to the method that fills it. It stays empty until
		/// ConstructSpecialValues runs.
		/// </summary>
		private Dictionary<string, Action<cGlobal, object, FENRIZAParser, DocumentTemplateFieldAndValue>> _specialValues = new Dictionary<string, Action<cGlobal, object, FENRIZAParser, DocumentTemplateFieldAndValue>>();

		public dalDocumentTemplateHelper(ConnectionInfo connection, dalDocumentTemplate documentTemplate, IUser user, ICache cache) : base(connection, user, cache)
		{
			_documentTemplate = documentTemplate;

		}

		/// <summary>
		/// Loads the case as a read-only TemplateCase and fills result with one row per item of the
		/// collection named by field. If Load returns zero or less, result is left untouched.
		/// </summary>
		public void FilloutDocumentTemplatePrompt(int caseId, string field, DocumentTemplateListPromptList result, DocumentTemplateField templateField, IEnumerable<int> existingIdsList)
		{
			using (var g = new cGlobal())
			{
				// Each call builds its own environment from the connection string and settings
				// group, and the using block disposes it.
				g.DataLayer = new CourtDataLayer(true, _conn.ConnectionString, true);
				g.Load(_conn.SettingsGroup, false);

				var case1 = new TemplateCase(g.Database, g) { BaseObjectReadOnly = true };
				if (case1.Load(caseId) <= 0) return;

				ParseObject(case1, field, result, templateField, existingIdsList);
			}
		}

		/// <summary>
		/// Splits field at its first dot, for example "party.name" into "party" and "name". It
		/// resolves the collection through GetFilterList, then adds a row for each item, holding
		/// every ColumnList expression evaluated on that item. Any exception is swallowed, so
		/// result.Rows keeps whatever was added before the failure.
		/// </summary>
		public void ParseObject(object c, string field, DocumentTemplateListPromptList result, DocumentTemplateField templateField, IEnumerable<int> existingIdsList)
		{
			using (var parser = new FENRIZAParser { OwnerObject = c })
			{
				// A field without a dot names no collection, so the method returns before Rows is
				// reset.
				if (!field.Contains('.')) return;
				var inx = field.IndexOf('.');
				var className = field.Substring(0, inx);
				var rest = field.Substring(inx + 1);
				if (string.IsNullOrEmpty(className))
					return;

				try
				{
					// Names containing "(" are list functions and are kept as written. Other names
					// are pluralized: a trailing "y" becomes "ies", otherwise "s" is appended, so
					// "party" becomes "parties" and "child" becomes "childs".
					if(!className.Contains("("))
						className = (className.EndsWith("y") ? className.Remove(className.Length - 1, 1) + "ie" : className) + "s";

					parser.OwnerObject = c;
					var filterList = GetFilterList(parser, className, ref rest);
					result.Rows = new List<DocumentTemplateListPromptRow>();
					if (filterList != null)
						foreach (var filter in filterList)
						{
							parser.OwnerObject = filter;
							var row = new DocumentTemplateListPromptRow { Values = new List<string>() };
							foreach (var column in templateField.ColumnList)
								row.Values.Add(Parse(column, parser));

							// Every item must cast to FENRIZABaseClassItem. An item of another
							// type throws, and the catch below ends the loop.
							row.Checked = existingIdsList.Contains(((FENRIZABaseClassItem)filter).ID);
							result.Rows.Add(row);
						}
				}
				catch
				{
					// ignored
				}
			}
		}

		/// <summary>
		/// Loads a full cCase with the current user's party, role and role rights set on the
		/// database user. The saves made by UpdateFieldsToObject then run under that user.
		/// </summary>
		public void UpdateFieldsToCase(int caseId, List<DocumentTemplateFieldAndValue> values)
		{
			using (var g = new cGlobal())
			{
				g.DataLayer = new CourtDataLayer(true, _conn.ConnectionString, true);
				g.Load(_conn.SettingsGroup, false);
				g.Database.CurrentUser = new FENRIZAUser { PartyID = _user.PartyId, RoleID = _user.UserRoleId };
				g.Database.CurrentUser.Rights = new UserSecurity().LoadRoleRights(_user.UserRoleId);

				// Sets up the shared database connection only when nothing has set it yet.
				if(CourtDataLayer.DataBaseShared == null)
					new CourtDataLayer().SetDatabase(g.Database.ConnectionString, 0);

				var case1 = new cCase(g.Database, g);
				case1.Load(caseId);

				UpdateFieldsToObject(case1, values);
			}
		}

		/// <summary>
		/// The FastMember ObjectAccessor gives name-based property access on c. Each value is
		/// applied on its own, so one failing field does not stop the rest.
		/// </summary>
		public void UpdateFieldsToObject(object c, List<DocumentTemplateFieldAndValue> values)
		{
			var accessor = ObjectAccessor.Create(c);
			foreach (var field in values)
				UpdateFieldToCase(accessor, field.Field, field.Value);
		}

		/// <summary>
		/// Walks a dotted path recursively: "Plaintiff.Name" reads Plaintiff from the current
		/// accessor, wraps the result, and sets Name on it. Only the object that holds the final
		/// property is saved.
		/// </summary>
		private void UpdateFieldToCase(ObjectAccessor accessor, string field, string value)
		{
			try
			{
				if (field.Contains(".")) // we also need to handle prompt objects
				{
					var inx = field.IndexOf('.');
					var start = field.Substring(0, inx);
					UpdateFieldToCase(ObjectAccessor.Create(accessor[start]), field.Substring(inx + 1), value);
				}
				else
				{
					// The new text is converted to the runtime type of the current value. A null
					// current value, an unknown member, a failed conversion, or a target that is
					// not IPTGBaseClassItem throws, and the empty catch skips that field.
					var prevValue = accessor[field];
					Type type = prevValue.GetType();
					accessor[field] = Convert.ChangeType(value, type);
					((IPTGBaseClassItem)accessor.Target).Save();
				}
			}
			catch
			{
			}
		}

		/// <summary>
		/// GetServiceEmailParties is a delegate, so dalCase is queried only when the parser asks
		/// for email parties. It passes the template id for a versioned template and 0 otherwise.
		/// The same environment is handed to ParseObjectInfo so it is not built twice.
		/// </summary>
		public void FilloutDocumentTemplateInformation(DocumentTemplate template, DocumentTemplateInformation fieldList, int caseId)
		{
			using (var g = new cGlobal())
			{
				g.DataLayer = new CourtDataLayer(true, _conn.ConnectionString, true);
				g.Load(_conn.SettingsGroup, false);

				var case1 = new TemplateCase(g.Database, g)
				{
					GetServiceEmailParties = () => new dalCase(_conn, _user, Cache).GetCourtCaseEmail(caseId, template.IsVersion ? template.DocumentTemplateId : 0).Parties,
					BaseObjectReadOnly = true 
				};

				if (case1.Load(caseId) <= 0) return;

				ParseObjectInfo(case1, fieldList, g);
			}
		}

		/// <summary>
		/// No environment is passed here, so ParseObjectInfo creates one and disposes it.
		/// </summary>
		public void FilloutDocumentTemplateInformationEFile(DocumentTemplate template, DocumentTemplateInformation fieldList, object efile)
		{
			ParseObjectInfo(efile, fieldList);
		}

		/// <summary>
		///  OBSOLETE
		///  Instead of using this, use FilloutDocumentTemplateInformation or FilloutDocumentTemplateInformationEFile
		/// </summary>
		/// <param name="c">The object to be mapped</param>
		/// <param name="fieldList">The result to be mapped to</param>
		/// <param name="g">The instance of cGlobal used to generate object, may be null</param>
		public void ParseObjectInfo(object c, DocumentTemplateInformation fieldList, cGlobal g = null)
		{
			// Looks up the stored definitions of every referenced field in one call. Both the
			// single-value handler and the list handler use the result.
			var fs = GetDocumentTemplateFieldsForInformation(fieldList);
				
			// GetG fills g when it is null. It returns true only in that case, so this method
			// knows it owns g.
			var disposeEnvironment = GetG(ref g);
			
			using (var parser = new FENRIZAParser { OwnerObject = c, AllowDotAccessForList = true })
			{
				ConstructSpecialValues();

				// The names of DocumentTemplateDataField are used by HandleSingleValues to mark
				// signature fields.
				var enums = Enum.GetNames(typeof(DocumentTemplateDataField));
				foreach (var field in fieldList.SingleValues)
				{
					HandleSingleValues(c, g, fs, parser, enums, field);
				}

				foreach (var list in fieldList.Lists)
				{
					HandleListValues(c, fs, parser, list);
				}

			}

			// Only an environment created by GetG is disposed; one supplied by the caller stays
			// open.
			if (disposeEnvironment) g.Dispose();
		}

		/// <summary>
		/// Builds the environment the same way the public entry points do, and also records the
		/// settings group on it.
		/// </summary>
		private bool GetG(ref cGlobal g)
		{
			var disposeEnvironment = false;
			if (g == null)
			{
				g = new cGlobal { DataLayer = new CourtDataLayer(true, _conn.ConnectionString, true) };
				g.Load(_conn.SettingsGroup, false);

				g.SettingsGroup = _conn.SettingsGroup;
				if(CourtDataLayer.DataBaseShared == null)
					new CourtDataLayer().SetDatabase(g.Database.ConnectionString, 0);

				disposeEnvironment = true;
			}

			return disposeEnvironment;
		}

		/// <summary>
		/// Fills list.Values with one value per item of the collection named by list.Field. Any
		/// failure after the field lookup is swallowed, leaving the values gathered so far.
		/// </summary>
		private void HandleListValues(object c, DocumentTemplateFields fs, FENRIZAParser parser, DocumentTemplateList list)
		{
			if (!list.Field.Contains('.')) return;
			// Joined example: (party.first)|(" ")|(party.last) splits on "|", and RemoveWrapper
			// turns the parts into party.first, " " and party.last. rtnValue is party.first, so
			// className is "party" and rest is "first".
			var useRtnValue = list.Field.StartsWith("(") && list.Field.Contains("|"); // we have joined items
			var splitItems = list.Field.Split(new [] {'|'}).Select(RemoveWrapper);
			var rtnValue = splitItems.FirstOrDefault(x => !x.StartsWith("\""));
			
			// For joined items, only the first part that is not a quoted literal decides the
			// collection.
			var inx = (useRtnValue ? rtnValue : list.Field).IndexOf('.'); // so anything else is the className, the backend will convert object name to "plural" version
			var className = (useRtnValue ? rtnValue : list.Field).Substring(0, inx);
			string rest = (useRtnValue ? rtnValue : list.Field).Substring(inx + 1);
			
			// splitItems is lazy and is re-evaluated on each use. A quoted literal has no dot, so
			// IndexOf gives -1 and Substring(0) keeps the whole literal.
			splitItems = splitItems.Select(x => x.Substring(x.IndexOf('.') + 1)); // so we need to remove the className from it
			if (string.IsNullOrEmpty(className) || string.IsNullOrEmpty(rest))
				return;

			#region Choose Field for the list
			
			// this is used for filling out new cases from another object
			// this is also used for document generator output when "(S-Signature List) is set on the field
			if (list.TemplateField != null && !string.IsNullOrEmpty(list.TemplateField.FieldName) && !string.IsNullOrWhiteSpace(list.TemplateField.ComboList))
			{
				// The combo data comes from the stored definition that matches by FieldName, not
				// from the ComboList carried on the list itself.
				var field = fs.FirstOrDefault(x => x.FieldName == list.TemplateField.FieldName);
				list.TemplateField.ComboListData = GetComboListData(field.ComboList);
			}
			#endregion
			
			try
			{
				var preChangeClassName = className;
				if (!className.Contains("(")) // this condition is used for List functions like: Sum, Max, Min, Count: Ex: Sum(casemembers.number), Sum(children.totalactualrecivedamount)
				{
					// "caseparty" is mapped to NonJudgeCaseParty before pluralizing, which gives
					// "NonJudgeCaseParties".
					if (string.Compare(className, "caseparty", StringComparison.OrdinalIgnoreCase) == 0) className = "NonJudgeCaseParty";
					className = (className.EndsWith("y") ? className.Remove(className.Length - 1, 1) + "ie" : className) + "s"; // Plurality
				}

				parser.OwnerObject = c;
				parser.Text = "{{" + className.Trim() + "}}";
				list.Values = new List<DocumentTemplateListValue>();
				var s = false;
				string ec = null;
				// The as cast turns a result that is not enumerable into null, which triggers the
				// fallback below.
				var eval = parser.Eval(ref s, ref ec) as IEnumerable;

				// do it differently this time (check if one of the dot values is the item, set it to rest, then break)
				if (eval == null)
				{
					// Fallback: the unpluralized name is extended one segment of rest at a time.
					// For className "hearing" and rest "judge.assistants.name", it tries
					// hearing.judge and then hearing.judge.assistants. When one of these is a
					// collection, the matched path is stripped, leaving rest as "name".
					var restList = rest.Split(new [] {'.'});
					var className1 = preChangeClassName.Trim();
					foreach (var part in restList)
					{
						className1 = className1 + "." + part;
						parser.Text = "{{" + className1 + "}}";
						eval = parser.Eval(ref s, ref ec) as IEnumerable;
						if (eval != null)
						{
							rest = rest.Replace(className1.Replace(preChangeClassName + ".", "") + ".", "");
							
							// This filter also drops quoted literal parts, so they no longer
							// appear in the joined value.
							if (useRtnValue)
								// let's also strip this part of the items from the fields
								splitItems = splitItems.Where(x => !x.StartsWith("\"")).Select(x => x.Replace(className1.Replace(preChangeClassName + ".", "") + ".", ""));
							
							break;
						}
					}
				}
				
				if (eval == null) return;

				// Each item becomes the parser's owner object, so rest or each joined part is
				// evaluated on that item.
				foreach (var item in eval)
				{
					parser.OwnerObject = item;
					var value = useRtnValue ? string.Concat(splitItems.Select(x => Parse(x, parser))) : Parse(rest, parser);
					
					var prObject = item as FENRIZABaseClassItem;
					// An item whose ID already has a value adds nothing under that ID again. An
					// item that is neither FENRIZABaseClassItem nor BaseItem adds nothing.
					if (prObject != null && !list.Values.Any(x => x.Id == prObject.ID))
						list.Values.Add(new DocumentTemplateListValue { Id = prObject.ID, Value = value });
					else
					{
						if (item is BaseItem bi && !list.Values.Any(x => x.Id == bi.BaseItemID))
							list.Values.Add(new DocumentTemplateListValue {Id = bi.BaseItemID, Value = value});
					}
				}
			}
			catch
			{
				// ignored
			}
		}
		
		/// <summary>
		/// Tries three ways to evaluate a collection. First the name as given, then the name
		/// singularized ("parties" to "party", "childs" to "child"), then that name extended one
		/// segment of rest at a time. Only the third stage rewrites rest, to the segments after the
		/// match. Example: "hearings" with rest "judge.assistants.name" tries hearings, hearing,
		/// hearing.judge and hearing.judge.assistants. If the last one succeeds, rest becomes
		/// "name".
		/// </summary>
		private IEnumerable GetFilterList(FENRIZAParser parser, string className, ref string rest)
		{
			bool hasError = false;
			string errorText = null;
			IEnumerable list;
			// When rest has no dot there are no prefixes, so the third stage tries nothing.
			var prefixes = rest.Contains(".") ? rest.Split(new[] { "." }, StringSplitOptions.RemoveEmptyEntries) : new string[] { };
			var checkName = className?.Trim();
			parser.Text = "{{" + checkName + "}}";
			try
			{
				// A result that is non-null but not IEnumerable throws on the cast and is treated
				// as not found.
				list = (IEnumerable)parser.Eval(ref hasError, ref errorText);
			}
			catch (Exception ex)
			{
				list = null;
			}

			if (list != null)
				return list;

			// EndsWith("s") already covers "ies"; the inner test picks how much to strip. Names
			// without a trailing s, such as list functions, go straight to the prefix stage
			// unchanged.
			if (checkName.EndsWith("s") || checkName.EndsWith("ies")) //remove trailing s if the context was pluralized - should handle case against
			{
				if (checkName.EndsWith("ies"))
					checkName = checkName.Substring(0, checkName.Length - 3) + "y";
				else
					checkName = checkName.Substring(0, checkName.Length - 1);

				parser.Text = "{{" + checkName + "}}";
				try
				{
					list = (IEnumerable)parser.Eval(ref hasError, ref errorText);
				}
				catch (Exception ex)
				{
					list = null;
				}

				if (list != null)
					return list;
			}

			int i = 0;
			foreach (var prefix in prefixes)
			{
				checkName = checkName + "." + prefix?.Trim();
				parser.Text = "{{" + checkName + "}}";
				try
				{
					list = (IEnumerable)parser.Eval(ref hasError, ref errorText);
				}
				catch (Exception ex)
				{
					list = null;
				}

				if (list != null)
				{
					// i counts the prefixes used so far, so Skip(i + 1) keeps only the segments
					// after the one that matched.
					rest = string.Join(".", prefixes.Skip(i + 1));
					return list;
				}
				i++;
			}

			return null;
		}

		/// <summary>
		/// Evaluates the field on the user's own party, with the prefix removed. The owner is then
		/// set back to c. If the user has no party id or the party does not load, field.Value is
		/// left as it was.
		/// </summary>
		private void FillCurrentParty(cGlobal g, object c, FENRIZAParser parser, DocumentTemplateFieldAndValue field)
		{
			var user1 = new cParty(g.Database, g);
			if (_user.PartyId > 0 && user1.Load(_user.PartyId) > 0)
			{
				parser.OwnerObject = user1;
				// The pattern is a case-insensitive regular expression, and every match in the
				// field is removed.
				var cleaned = Regex.Replace(field.Field, "currentparty.", "", RegexOptions.IgnoreCase);
				field.Value = Parse(cleaned, parser);
				parser.OwnerObject = c;
			}
		}

		/// <summary>
		/// Same pattern as FillCurrentParty, but it loads the party given by _user.ParentId.
		/// </summary>
		private void FillLawFirm(cGlobal g, object c, FENRIZAParser parser, DocumentTemplateFieldAndValue field)
		{
			var law1 = new cParty(g.Database, g);
			if (_user.ParentId > 0 && law1.Load(_user.ParentId) > 0)
			{
				parser.OwnerObject = law1;
				var cleaned = Regex.Replace(field.Field, "lawfirm.", "", RegexOptions.IgnoreCase);
				field.Value = Parse(cleaned, parser);
				parser.OwnerObject = c;
			}
		}

		/// <summary>
		/// Chooses in order: mark a signature field, call a special-prefix handler, join piped
		/// parts, or evaluate plainly. A field whose stored definition has UpdateCase set, and
		/// which matches none of the first three, keeps its incoming Value.
		/// </summary>
		private void HandleSingleValues(object c, cGlobal g, DocumentTemplateFields fs, FENRIZAParser parser, string[] enums, DocumentTemplateFieldAndValue field)
		{
			bool updateCase = false;
			// Copies FieldType and combo data from the stored definition onto the field that is
			// sent back.
			if (field.TemplateField != null && !string.IsNullOrWhiteSpace(field.TemplateField.FieldName))
			{
				var matchField = fs.FirstOrDefault(x => x.FieldName == field.TemplateField.FieldName);
				if (matchField != null)
				{
					// This was done to set the prompt value which will be passed back into the server TemplateListDataAndFieldList
					field.TemplateField.FieldType = matchField.FieldType;
					if(!string.IsNullOrWhiteSpace(matchField.ComboList))
						field.TemplateField.ComboListData = GetComboListData(matchField.ComboList);

					updateCase = matchField.UpdateCase;
				}
			}

			// Picks the handler of the first prefix that the lowercased field starts with, or null
			// if none matches.
			var evalFunction = _specialValues.Any(x => field.Field.ToLower().StartsWith(x.Key))
				? _specialValues.First(x => field.Field.ToLower().StartsWith(x.Key)).Value
				: null;
			
			// Contains tests whether the field text occurs inside an enum name, not whether it
			// equals one. Such fields are only flagged with Sign and are not evaluated.
			if (enums.Any(x => x.Contains(field.Field)))
			{
				field.Sign = true;
			}
			else if(evalFunction != null)
				evalFunction(g, c, parser, field);
			else if(field.Field.StartsWith("(") && field.Field.Contains("|")) // we have joined items
			{
				string[] items = field.Field.Split(new [] {'|'});
				// Each part is unwrapped and evaluated on the same owner, and the results are
				// joined with no separator.
				field.Value = string.Concat(items.Select(x => Parse(RemoveWrapper(x), parser))); // parse and then concat all together
			}
			else if (!updateCase)
			{
				field.Value = Parse(field.Field, parser);
			}
		}

		/// <summary>
		/// Drops the first and last character without checking what they are, so "(a.b)" becomes
		/// "a.b". The input must have at least two characters.
		/// </summary>
		private static string RemoveWrapper(string s)
		{
			// remove leading and tailing "(" and ")"
			return s.Remove(0, 1).Remove(s.Length-2, 1);
		}

		/// <summary>
		/// This will inject the selected select prompts into the fieldlist json to be sent tot he viewer and also back to the server if the user (saves / prints it)
		/// </summary>
		/// <param name="fieldList">The current document template's field list that will have the new prompt items added</param>
		/// <param name="template">The document template that has the data on which prompts need to be added</param>
		/// <returns>Returns the new document template information that has the prompt items added to it</returns>
		public DocumentTemplateInformation AddPrompts(DocumentTemplateInformation fieldList, DocumentTemplate template)
		{
			// With no selections, the field list is returned unchanged and no environment is
			// built.
			if(!template.PromptSelections.Any()) return fieldList; // nothing to do
			
			using (var g = new cGlobal())
			{
				g.DataLayer = new CourtDataLayer(true, _conn.ConnectionString, true);
				g.Load(_conn.SettingsGroup, false);

				var case1 = new cCase(g.Database, g);
				case1.Load(template.CaseId);

				using var parser = new FENRIZAParser {OwnerObject = case1};
				// Prompt fields are read from the saved FieldValues, or from FieldList when there
				// are none.
				var list = BaseItem<DocumentTemplateInformation>.FromJson(template.FieldValues ?? template.FieldList);

				foreach (var selection in template.PromptSelections)
				{
					parser.OwnerObject = case1;
					var prompt = template.Prompts.FirstOrDefault(x => x.DocumentTemplatePromptID == selection.DocumentTemplatePromptID);
					if (prompt == null) continue;

					var hasError = false;
					string errorText = null;

					// Pluralizes the prompt type as elsewhere. There is no caseparty mapping here,
					// unlike LoadPrompts.
					var className = (prompt.PromptType.EndsWith("y") ? prompt.PromptType.Remove(prompt.PromptType.Length - 1, 1) + "ie" : prompt.PromptType) + "s";
					parser.Text = "{{" + className + "}}";

					// For each single field named "<PromptName>.x", the value is taken from the
					// first collection item that passes ConditionalCompare and whose id is
					// selected.
					foreach (var field in list.SingleValues.Where(x => x.Field.StartsWith(prompt.PromptName + ".")))
					{
						var matched = false;
						// Parse overwrites parser.Text, so the owner and Text are reset to the
						// collection after every item and every field. Without this, the next Eval
						// would evaluate the wrong expression.
						foreach (var item in (IEnumerable)parser.Eval(ref hasError, ref errorText))
						{
							if (!string.IsNullOrWhiteSpace(prompt.ConditionalCompare) && item is FENRIZABaseClassItem)
							{
								parser.OwnerObject = item;
								if (!cAutoDocketField.Compare(prompt.ConditionalCompare, item as FENRIZABaseClassItem, case1, g, case1, parser))
									continue;
							}

							var id = 0;
							
							// Items of other types get id 0, which matches only if 0 is among the
							// selections.
							if (item is FENRIZABaseClassItem pgt)
								id = pgt.ID;
							else if (item is BaseItem bi)
								id = bi.BaseItemID;
							
							if (selection.Selections.Contains(id))
							{
								parser.OwnerObject = item;
								matched = true;
								break;
							}

							parser.OwnerObject = case1;
							parser.Text = "{{" + className + "}}";
						}

						// Removing the prompt name from the field to account for {{casemember.}} name converting to just the name instead of {{casemember.name}}
						field.Value = matched ? Parse(field.Field.Replace(prompt.PromptName + ".", ""), parser) : "";
						parser.OwnerObject = case1;
						parser.Text = "{{" + className + "}}";
						field.Hidden = false;
						// if there's already a field with that name, don't do this
						var existingValue = fieldList.SingleValues.FirstOrDefault(x => x.Field == field.Field);
						// An existing field is replaced only when it is missing or blank, so
						// values already filled are kept.
						if ((existingValue != null && string.IsNullOrWhiteSpace(existingValue.Value)) || existingValue == null)
						{
							fieldList.SingleValues.RemoveAll(x => x.Field == field.Field);
							fieldList.SingleValues.Add(field);
						}
					}

					// Lists collect every selected item, with no ConditionalCompare check, and
					// always replace any list of the same Field in fieldList.
					foreach (var list1 in list.Lists.Where(x => x.Field.StartsWith(prompt.PromptName + ".")))
					{
						list1.Values = new List<DocumentTemplateListValue>();
						foreach (var item in (IEnumerable)parser.Eval(ref hasError, ref errorText))
						{
							var id = 0;
							if (item is FENRIZABaseClassItem pgt)
								id = pgt.ID;
							else if (item is BaseItem bi)
								id = bi.BaseItemID;
							if (selection.Selections.Contains(id))
							{
								parser.OwnerObject = item;
								// Removing the prompt name from the field to account for {{casemember.}} name converting to just the name instead of {{casemember.name}}
								list1.Values.Add(new DocumentTemplateListValue { Id=id, Value = Parse(list1.Field.Replace(prompt.PromptName + ".", ""), parser)});
								list1.Hidden = false;
							}

							parser.OwnerObject = case1;
							parser.Text = "{{" + className + "}}";
						}

						fieldList.Lists.RemoveAll(x => x.Field == list1.Field);
						fieldList.Lists.Add(list1);
					}
				}
			}

			return fieldList;
		}

		/// <summary>
		/// Builds a comma-separated list of field names. Union also removes duplicates across
		/// single values and lists. Single-value names are not trimmed or filtered for blanks; list
		/// names are.
		/// </summary>
		public DocumentTemplateFields GetDocumentTemplateFieldsForInformation(DocumentTemplateInformation fieldList)
		{
			var items = string.Join(",", fieldList.SingleValues.Where(x => x.TemplateField != null).Select(x => x.TemplateField.FieldName).ToList()
				.Union(fieldList.Lists.Where(x => x.TemplateField != null).Select(x => x.TemplateField.FieldName).Where(x => !string.IsNullOrWhiteSpace(x)).Select(x => x.Trim()).Distinct()));

			return _documentTemplate.GetDocumentTemplateFieldsByNames(items);
		}
		
		/// <summary>
		/// Like FillCurrentParty, this loads the party given by _user.PartyId and strips the
		/// "loggedinuser." pattern.
		/// </summary>
		public void FillLoggedInUser(cGlobal g, object c, FENRIZAParser parser, DocumentTemplateFieldAndValue field)
		{
			var user1 = new cParty(g.Database, g);
			if (_user.PartyId > 0 && user1.Load(_user.PartyId) > 0)
			{
				parser.OwnerObject = user1;
				var cleaned = Regex.Replace(field.Field, "loggedinuser.", "", RegexOptions.IgnoreCase);
				field.Value = Parse(cleaned, parser);
				parser.OwnerObject = c;
			}
		}

		/// <summary>
		/// Keys are lowercase and end with a dot, because HandleSingleValues matches them against
		/// the lowercased field with StartsWith.
		/// </summary>
		public void ConstructSpecialValues()
		{
			if (_specialValuesConstructed) return;
			
			// loggedinuser, lawfirm, currentparty
			_specialValues = new Dictionary<string, Action<cGlobal, object, FENRIZAParser, DocumentTemplateFieldAndValue>>
			{
				{"loggedinuser.", FillLoggedInUser},
				{"lawfirm.", FillLawFirm},
				{"currentparty.", FillCurrentParty}
			};
			
			_specialValuesConstructed = true;
		}

		/// <summary>
		/// Evaluates one expression on the parser's current owner. Any exception gives null, while
		/// a null or MinValue result gives "", so callers can tell a failure from an empty value.
		/// </summary>
		public string Parse(string field, FENRIZAParser parser)
		{
			parser.Text = "{{" + field + "}}";
			try
			{
				var result = parser.Eval(1);
				return FormatResult(result);

			}
			catch
			{
			}
			return null;
		}

		public string FormatResult(object eval)
		{
			if (eval == null) return "";
			// Only a value whose runtime type is exactly DateTime is checked. DateTime.MinValue
			// counts as unset and becomes "". Other dates use the current culture's default
			// format.
			if (eval.GetType() == typeof(DateTime))
			{
				var date = (DateTime)eval;
				if (date == DateTime.MinValue) return "";
				return date.ToString();

			}

			return eval.ToString();
		}

		/// <summary>
		/// A value starting with "-" is read as table|value|display|condition and needs all four
		/// parts. For example, "-States|Code|Name|WHERE Active=1" runs SELECT Code, Name FROM
		/// States WHERE Active=1 ORDER BY Name. When the value and display columns match, SELECT
		/// DISTINCT on one column is used instead. Any other value is a comma list, so "A,B" gives
		/// {A:A, B:B}, and null gives null.
		/// </summary>
		public Dictionary<string, string> GetComboListData(string comboListValue)
		{
			var res = new Dictionary<string, string>();
			if (!string.IsNullOrEmpty(comboListValue) && comboListValue.StartsWith("-"))
			{
				var sqlStmt = string.Empty;

				//-tableName|ValueField|DispFields|condition
				var arrParameters = comboListValue.Substring(1).Split("|".ToCharArray());
				//if the valuefield and dispfield is the same then SELECT DISTINCT
				if (string.Equals(arrParameters[1], arrParameters[2], StringComparison.CurrentCultureIgnoreCase))
					sqlStmt = $"SELECT DISTINCT {arrParameters[1]} FROM {arrParameters[0]} {arrParameters[3]} ORDER BY {arrParameters[2]}";
				else
					sqlStmt = $"SELECT {arrParameters[1]}, {arrParameters[2]} FROM {arrParameters[0]} {arrParameters[3]} ORDER BY {arrParameters[2]}";

				DataTable dataTable = null;
				var find = new dalQuery(_conn, _user, Cache);
				dataTable = find.GetDataTable(sqlStmt, new string[0]);
				// With one column, each value maps to itself; otherwise the first column is the
				// key. Keys must be unique, because Add throws on a duplicate.
				foreach (DataRow row in dataTable.Rows)
				{
					if (dataTable.Columns.Count == 1)
						res.Add(row[0].ToString(), row[0].ToString());
					else
						res.Add(row[0].ToString(), row[1].ToString());
				}
			}
			else
			{
				if (comboListValue == null) return null;
				return comboListValue.Split(',').ToDictionary(x => x);
			}

			return res;
		}

		/// <summary>
		/// Fills Rows for every prompt that has a type and at least one column. Each row is checked
		/// when its id is in the matching selection. If the collection evaluates to null, the
		/// prompt gets no rows.
		/// </summary>
		public void LoadPrompts(DocumentTemplate template, int caseId)
		{
			if (!template.Prompts.Any()) return;
			
			using (var g = new cGlobal())
			{
				g.DataLayer = new CourtDataLayer(true, _conn.ConnectionString, true);
				g.Load(_conn.SettingsGroup, false);

				var case1 = new cCase(g.Database, g) {BaseObjectReadOnly = true};
				if (case1.Load(caseId) <= 0) return;

				using var parser = new FENRIZAParser { OwnerObject = case1 };
				foreach (var prompt in template.Prompts.Where(x => !string.IsNullOrWhiteSpace(x.PromptType) && x.ColumnList.Count > 0))
				{
					parser.OwnerObject = case1;
					var type = prompt.PromptType;
					if (string.Compare(type, "caseparty", StringComparison.OrdinalIgnoreCase) == 0) type = "NonJudgeCaseParty";
					type = (type.EndsWith("y") ? type.Remove(type.Length - 1, 1) + "ie" : type) + "s";
					parser.Text = "{{" + type.Trim() + "}}";

					prompt.Rows = new List<DocumentTemplateListPromptRow>();
					var selection = template.PromptSelections.FirstOrDefault(x => x.DocumentTemplatePromptID == prompt.DocumentTemplatePromptID);
					var hasError = false;
					string errorText = null;
					foreach (var item in (IEnumerable) parser.Eval(ref hasError, ref errorText) ?? new object[0])
					{
						var row = new DocumentTemplateListPromptRow { Values = new List<string>() };

						if (!string.IsNullOrWhiteSpace(prompt.ConditionalCompare))
						{
							// ConditionalCompare is applied only to FENRIZABaseClassItem items.
							// Other items are always listed.
							if (item is FENRIZABaseClassItem pgt)
							{
								parser.OwnerObject = item;
								if (!cAutoDocketField.Compare(prompt.ConditionalCompare, pgt, case1, g, case1, parser))
									continue;
							}
						}

						foreach (var column in prompt.ColumnList)
						{
							parser.OwnerObject = item;
							row.Values.Add(Parse(column, parser));

							// The row id comes from ID or BaseItemID, and stays 0 for items of
							// other types.
							if (item is FENRIZABaseClassItem pgt1)
								row.ID = pgt1.ID;
							else if (item is BaseItem obj)
								row.ID = obj.BaseItemID;

							row.Checked = selection?.Selections.Contains(row.ID) ?? false;
						}

						prompt.Rows.Add(row);
					}
				}
			}
		}

		/// <summary>
		/// Returns the event whatever Load reports, so callers must check whether it actually
		/// loaded.
		/// </summary>
		public cCaseEvent LoadCaseEvent(cGlobal g, int caseEventId)
		{
			var ev = new cCaseEvent(g.Database, g);
			ev.Load(caseEventId);
			return ev;
		}

		/// <summary>
		/// Exposes the base class cache through the IDAL interface.
		/// </summary>
		ICache IDAL.Cache => Cache;
	}
}
