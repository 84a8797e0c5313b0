/*
 * Fills placeholders in Word templates and also discovers them. GetFieldListFromWord scans a
 * document with two regular expressions and records each distinct field or list marker as JSON.
 * GetWordFilledPath reads those values back, lets Aspose.Words find the same markers, rewrites the
 * matched runs in place through replacing callbacks, and saves the result as Docx or PDF. Both
 * passes share the marker shape {<tag>[display]field}, where table and list markers open with a
 * tag such as <R>, <LR> or <RA>. Signature images come lazily from the word helper and are either
 * inlined at a marker or placed absolutely on a page.
 */
using System;
using System.Collections.Generic;
using System.Collections;
using System.Linq;
using System.Drawing;
using Benchmark.Core;
using FENRIZA.Shared.ImageManipulation;
using ElvaRo;
using System.Text.RegularExpressions;

namespace Benchmark.Business.Word
{
    public class AsposeWordsProcessor
    {
        #region var
        /// <summary>
        /// General marker pattern. Group 1 is an optional &lt;tag&gt; that is not a table marker,
        /// group 2 an optional [display] label, and group 3 the field text. Group 3 excludes
        /// brackets, braces and the caret, so a table marker such as {&lt;R&gt;Items} can still
        /// match here with "&lt;R&gt;Items" as its field text.
        /// </summary>
        private const string _docRegexFind = "\\{((?!<S?L?RA?>)<[A-Za-z0-9]+>)?(\\[[^\\[^\\]^\\}^\\{]*\\])?([^\\[^\\]^\\}^\\{]*)\\}";
        /// <summary>
        /// Table and list marker pattern. It requires a leading tag built from optional S, L and A
        /// around R, so it accepts &lt;R&gt;, &lt;LR&gt;, &lt;RA&gt; and &lt;SLRA&gt;. It uses the
        /// same three groups as the general pattern.
        /// </summary>
        private const string _docTableRegexFind = "\\{<S?L?RA?>(<[A-Za-z0-9]+>)?(\\[[^\\[^\\]^\\}^\\{]*\\])?([^\\[^\\]^\\}^\\{]*)\\}";
        /// <summary>
        /// Temporary text written into a table cell's marker runs. ReplaceText later finds the
        /// cells still holding exactly this text and swaps it for list values.
        /// </summary>
        private const string _replaceText = "{{{REPLACE ME}}}";

        /// <summary>
        /// Captures the party id in text such as "Signature(42)", giving 42. It is unanchored and
        /// case-insensitive, so the id is also found inside longer field names.
        /// </summary>
        private static readonly Regex _anySignatureMatch = new Regex("Signature\\(([0-9]+)\\)", RegexOptions.IgnoreCase | RegexOptions.Compiled);

        private readonly DocumentTemplateInfo _documentTemplateService;
        private readonly DocumentTemplateWordHelper _documentTemplateWordHelperService;
        #endregion

        #region Init
        /// <summary>
        /// Applies the Aspose.Words license on every construction, before any document is loaded or
        /// saved.
        /// </summary>
        public AsposeWordsProcessor(DocumentTemplateInfo documentTemplateService,DocumentTemplateWordHelper documentTemplateWordHelperService)
        {
            _documentTemplateService = documentTemplateService;
            _documentTemplateWordHelperService = documentTemplateWordHelperService;
            var license = new Aspose.Words.License();
            license.SetLicense("Aspose.Words.lic");
        }
        #endregion

        #region Public Methods
        /// <summary>
        /// Converts the Word file at the open path into a PDF at the save path. It returns the
        /// bytes read back from that saved file.
        /// </summary>
        public byte[] WordToPdf(string open,string save)
        {
            var doc = new Aspose.Words.Document(open);
            doc.Save(save, Aspose.Words.SaveFormat.Pdf);

            return System.IO.File.ReadAllBytes(save);
        }

        /// <summary>
        /// Fetches the given party's signature for an explicit size and location. The final
        /// argument is false, which matches the party-signature call in GetWordFilledPath.
        /// </summary>
        private Bitmap GetSignature(int partyId, SignatureBlockSizeAndLocation sizeLoc, string casenumber)
        {
            return _documentTemplateWordHelperService.GetCurrentUserSignaturePNGBitmap(partyId,sizeLoc,casenumber,false);
        }

        private  void AddSpecialFields(DocumentTemplateInformation fields,DocumentTemplateSpecialFields specialFields) 
        {
            _documentTemplateService.AddSpecialFields(fields, specialFields);
        }

        private void AddPrompts(DocumentTemplateInformation fields, DocumentTemplate template)
        {
            _documentTemplateService.AddPrompts(fields, template);
        }

        /// <summary>
        /// Fills a template from JSON field values and returns the document bytes: Docx when
        /// returnWord is set, otherwise PDF. Special fields and prompts are added to the values
        /// first. Table and list markers are then replaced, then single markers, and finally an
        /// optional signature is placed at a fixed page position.
        /// </summary>
        public byte[] GetWordFilledPath(DocumentTemplate template, int partyId, byte[] fileContent, string fieldVals, bool highlight = true, bool sign = false, SignatureBlockSizeAndLocation sizeLoc = null, bool returnWord = false, string casenumber = null, bool showHidden = false)
        {
            using (var fs = new System.IO.MemoryStream(fileContent))
            {
                var doc = new Aspose.Words.Document(fs);
                // A blank JSON string leaves values null. In that case no replacement runs and the
                // document is saved unchanged.
                var values = string.IsNullOrWhiteSpace(fieldVals) ? null : DocumentTemplateInformation.FromJson(fieldVals);

                // The party id is passed only when signing. Otherwise it is 0.
                AddSpecialFields(values, new DocumentTemplateSpecialFields { PartyId = sign ? partyId : 0, CaseEventId = template != null ? template.CaseEventId : 0, SignatureDate = template.SignedDate  });

                // Clearing Hidden switches every value from containment matching to exact,
                // case-insensitive field matching in the replacing callbacks.
                if (showHidden && values != null)
                {
                    foreach (var item in values.SingleValues)
                    {
                        item.Hidden = false;
                    }
                    foreach (var item in values.Lists)
                    {
                        item.Hidden = false;
                    }
                }

                AddPrompts(values, template);
                // A versioned template signs as the template's own party. Otherwise the current
                // service user's party is used.
                int loggedInUserID = template.IsVersion ? template.PartyId : _documentTemplateService.User.PartyId;

                // Loaded only when a callback first reads it. It stays null unless some single
                // value's field is exactly LoggedInUserSignature, so no signature is fetched for
                // documents without that marker.
                var loggedInUserSignature = new Lazy<Bitmap>(() => !values.SingleValues.Any(x => string.Compare(x.Field, DocumentTemplateHiddenField.LoggedInUserSignature.ToString(), false) == 0) ? null : _documentTemplateWordHelperService.GetCurrentUserSignaturePNGBitmap(loggedInUserID, null, casenumber, true));
                // Null only when no value is flagged Sign and no position was given. Because it is
                // lazy, the bitmap is fetched at most once and is shared by inline replacement and
                // AddSignatureToLocation.
                var partySignature = new Lazy<Bitmap>(() => !values.SingleValues.Any(x => x.Sign) && sizeLoc == null ? null : _documentTemplateWordHelperService.GetCurrentUserSignaturePNGBitmap(partyId, sizeLoc, casenumber, false));
                // Fetches a fresh image on each call for the party id parsed from a Signature(n)
                // marker.
                Func<int,Image> anySignature = (id) => _documentTemplateWordHelperService.GetCurrentUserSignaturePNGBitmap(id, null, casenumber, false);
                if (values != null)
                {

                    // Table and list markers are rewritten first. Once their runs hold values or
                    // placeholder text, the general pattern below no longer sees them as {<R>...}
                    // text. Both callbacks return Skip and edit runs directly, so Aspose itself
                    // replaces nothing.
                    doc.Range.Replace(new Regex(_docTableRegexFind), new ReplaceTableValues(values.Lists, highlight), false);
                    doc.Range.Replace(new Regex(_docRegexFind), new ReplaceFieldValue(values.SingleValues, sign, partySignature, loggedInUserSignature, anySignature, highlight), false);
                    // AddSignatureToLocation may reload the document, so the returned instance
                    // replaces doc.
                    doc = AddSignatureToLocation(sizeLoc, doc, partySignature);
                }

                using (var stream = new System.IO.MemoryStream())
                {
                    if (returnWord)
                    {
                        doc.Save(stream, Aspose.Words.SaveFormat.Docx);
                    }
                    else
                    {
                        doc.Save(stream, Aspose.Words.SaveFormat.Pdf);

                        if (sign)
                        {
                            // Signed PDFs also go through PDFHelper's conformance save and PDF/A
                            // conversion before being returned.
                            return PDFHelper.PDFToPDFA(PDFHelper.SaveConformancePDFA(stream.ToArray()), true, false);
                        }
                    }

                    return stream.ToArray();
                }
            }
        }

        /// <summary>
        /// Places the party signature at absolute page coordinates. It first finds the first body
        /// paragraph that starts on sizeLoc.PageNumber and anchors the image there. Nothing happens
        /// if no position is given or no signature bitmap exists.
        /// </summary>
        private static Aspose.Words.Document AddSignatureToLocation(SignatureBlockSizeAndLocation sizeLoc, Aspose.Words.Document doc, Lazy<Bitmap> partySignature)
        {
            if (sizeLoc != null && partySignature.Value != null)
            {
                // LayoutCollector reports the page each node starts on. This is how a paragraph is
                // matched to the requested page number.
                var collector = new Aspose.Words.Layout.LayoutCollector(doc);
                int paragraph = 0;
                foreach (Aspose.Words.Node node in doc.SelectNodes("//Body/Paragraph"))
                {
                    if (collector.GetStartPageIndex(node) == sizeLoc.PageNumber)
                    {
                        break;
                    }

                    // The paragraph is kept as an index, not a node reference. The document is
                    // reloaded below, and nodes from the old instance would not belong to the new
                    // one.
                    paragraph++;
                }
                using (var stream = new System.IO.MemoryStream())
                {
                    // The document is round-tripped through a Docx stream and reloaded before the
                    // image is inserted. The paragraph index is then looked up again in the new
                    // instance.
                    doc.Save(stream, Aspose.Words.SaveFormat.Docx);
                    stream.Position = 0;
                    doc = new Aspose.Words.Document(stream);
                }

                var builder = new Aspose.Words.DocumentBuilder(doc);

                builder.MoveTo(doc.SelectNodes("//Body/Paragraph")[paragraph]);

                // The position and size are measured from the page edges with no text wrapping.
                // The image therefore sits at X and Y regardless of where the anchor paragraph
                // lies on the page.
                builder.InsertImage(partySignature.Value, Aspose.Words.Drawing.RelativeHorizontalPosition.Page, sizeLoc.X, Aspose.Words.Drawing.RelativeVerticalPosition.Page, sizeLoc.Y, sizeLoc.Width, sizeLoc.Height, Aspose.Words.Drawing.WrapType.None);
            }

            return doc;
        }

        /// <summary>
        /// Builds the field list for a template by running both patterns over the document with
        /// collecting callbacks that return Skip, so the document is only read. Each distinct
        /// display name is recorded once per list, and the result is returned as JSON.
        /// </summary>
        public string GetFieldListFromWord(byte[] file, DocumentTemplate template)
        {
            var result = new DocumentTemplateInformation()
            {
                SingleValues = new List<DocumentTemplateFieldAndValue>(),
                Lists = new List<DocumentTemplateList>()
            };
            using (var fs = new System.IO.MemoryStream(file))
            {
                // The known template fields are loaded once and shared by both collectors. Each
                // marker's tag is matched against them by name.
                var doc = new Aspose.Words.Document(fs, new Aspose.Words.LoadOptions());
                var fields = _documentTemplateService.GetDocumentTemplateFields();

                doc.Range.Replace(new Regex(_docRegexFind), new FindFieldValue(result.SingleValues, fields, template), false);
                doc.Range.Replace(new Regex(_docTableRegexFind), new FindTableValues(result.Lists, fields, template), false);
            }

            return result.ToJson();
        }
        #endregion

        #region Custom Classes

        /// <summary>
        /// Collects table and list markers into DocumentTemplateList entries. Markers whose display
        /// name was already collected are ignored.
        /// </summary>
        private class FindTableValues : Aspose.Words.Replacing.IReplacingCallback
        {

            private readonly List<DocumentTemplateList> _list;
            private readonly DocumentTemplateFields _fields;

            /// <summary>
            /// Holds prompt names. A list field is marked Hidden when its text starts with one of
            /// these, compared case-insensitively.
            /// </summary>
            private readonly List<string> hiddenItems = new List<string>();

            public FindTableValues(List<DocumentTemplateList> list, DocumentTemplateFields fields,DocumentTemplate template)
            {
                _list = list;
                _fields = fields;
                hiddenItems = template.Prompts.Select(x => x.PromptName).ToList();
            }

            public Aspose.Words.Replacing.ReplaceAction Replacing(Aspose.Words.Replacing.ReplacingArgs e)
            {
                // Both patterns define three groups, so Groups.Count is 4 for their matches.
                if (e.Match.Groups.Count == 4)
                {
                    string name = e.Match.Groups[2].Value;

                    string value = e.Match.Groups[3].Value;

                    // The display name falls back to the field text when no [label] is given. For
                    // example, {<R>Items} displays as "Items", while {<R>[Rows]Items} displays as
                    // "Rows".
                    name = string.IsNullOrWhiteSpace(name) ? value : name.Replace("]", "").Replace("[", "");

                    if (!string.IsNullOrWhiteSpace(value) && !_list.Any(x => x.Display == name))
                    {
                        var fieldParsedUpper = ReplaceHelper.ReplaceQuotes(value).ToUpper();
                        _list.Add(new DocumentTemplateList()
                        {
                            Field = ReplaceHelper.ReplaceQuotes(value),
                            TemplateField = _fields.FirstOrDefault(x => x.FieldName == ReplaceHelper.ReplaceLessThanGreaterThan(e.Match.Groups[1].Value)),
                            Display = name,
                            Hidden = hiddenItems.Any(x => fieldParsedUpper.StartsWith(x.ToUpper())),
                            All = e.Match.Value.Contains("<RA>")
                        });
                    }
                }

                return Aspose.Words.Replacing.ReplaceAction.Skip;
            }


        }
        /// <summary>
        /// Collects single-value markers into DocumentTemplateFieldAndValue entries and sets the
        /// flags that ReplaceFieldValue later uses to decide between text, signatures and dates.
        /// </summary>
        private class FindFieldValue : Aspose.Words.Replacing.IReplacingCallback
        {
            /// <summary>
            /// Names of DocumentTemplateDataField. A field equal to one of these is treated as a
            /// signing field.
            /// </summary>
            private readonly List<string> enums;

            /// <summary>
            /// Hidden-field enum names together with prompt names. A field starting with any of
            /// these, ignoring case, is marked Hidden.
            /// </summary>
            private readonly List<string> hiddenItems;

            private readonly List<DocumentTemplateFieldAndValue> _list;
            private readonly DocumentTemplateFields _fields;
            public FindFieldValue(List<DocumentTemplateFieldAndValue> list, DocumentTemplateFields fields, DocumentTemplate template)
            {
                _list = list;
                _fields = fields;
                enums = Enum.GetNames(typeof(DocumentTemplateDataField)).ToList();
                hiddenItems = Enum.GetNames(typeof(DocumentTemplateHiddenField)).Union(template.Prompts.Select(x => x.PromptName)).ToList();
            }

            public Aspose.Words.Replacing.ReplaceAction Replacing(Aspose.Words.Replacing.ReplacingArgs e)
            {
                if (e.Match.Groups.Count == 4)
                {
                    string name = e.Match.Groups[2].Value;

                    string value = e.Match.Groups[3].Value;

                    name = string.IsNullOrWhiteSpace(name) ? value : name.Replace("]", "").Replace("[", "");

                    var fieldParsed = ReplaceHelper.ReplaceQuotes(value);

                    var fieldParsedUpper = fieldParsed.ToUpper();
                    // Matches containing <R> are skipped here because FindTableValues collects
                    // them. The general pattern can match such a marker with the tag inside its
                    // field text.
                    if (!string.IsNullOrWhiteSpace(value) && !_list.Any(x => x.Display == name) && !e.Match.ToString().Contains("<R>"))
                    {
                        _list.Add(new DocumentTemplateFieldAndValue()
                        {
                            Display = name,
                            Field = fieldParsed,
                            TemplateField = _fields.FirstOrDefault(x => x.FieldName == ReplaceHelper.ReplaceLessThanGreaterThan(e.Match.Groups[1].Value)),
                            Sign = enums.Contains(fieldParsed) || (fieldParsed.Contains("Signature") && !fieldParsed.Contains("LoggedInUserSignature") && !_anySignatureMatch.IsMatch(fieldParsed)),
                            Hidden = hiddenItems.Any(x => fieldParsedUpper.StartsWith(x.ToUpper())),
                            CurrentUserSignature = string.Compare(value, DocumentTemplateHiddenField.LoggedInUserSignature.ToString(), false) == 0,
                            AnySignature = value != null && _anySignatureMatch.IsMatch(value)
                        });
                    }
                }
                return Aspose.Words.Replacing.ReplaceAction.Skip;
            }
        }

        /// <summary>
        /// Fills single-value markers. The first run of a match receives the value or an image, and
        /// every further run of the match is emptied, so the marker text disappears while the first
        /// run's formatting is kept.
        /// </summary>
        private class ReplaceFieldValue : Aspose.Words.Replacing.IReplacingCallback
        {
            private readonly IEnumerable<DocumentTemplateFieldAndValue> _values;
            /// <summary>
            /// Lazy signature bitmaps are shared with GetWordFilledPath. Each is fetched only when
            /// a marker actually needs it.
            /// </summary>
            private readonly Lazy<Bitmap> _signature;
            private readonly Lazy<Bitmap> _currentUserSignature;
            private readonly bool _sign;
            private readonly bool _highlight;
            private readonly Func<int, Image> _anySignature;

            public ReplaceFieldValue(List<DocumentTemplateFieldAndValue> fieldVals, bool sign, Lazy<Bitmap> signature, Lazy<Bitmap> currentSignature, Func<int, Image> anySignature, bool highlight)
            {
                _values = fieldVals;
                _signature = signature;
                _sign = sign;
                _highlight = highlight;
                _currentUserSignature = currentSignature;
                _anySignature = anySignature;
            }
            public Aspose.Words.Replacing.ReplaceAction Replacing(Aspose.Words.Replacing.ReplacingArgs e)
            {
                // Splits runs so that the returned list covers exactly the matched text.
                var runs = ReplaceHelper.GetRuns(e.MatchNode, e.MatchOffset, e.Match.Value.Length);

                // Special fields are ordered first so they win over a regular value with the same
                // field. Hidden values match when the marker text contains their field, ignoring
                // case. Other values need case-insensitive equality after curly quotes are
                // straightened.
                var values = _values.OrderBy(x => x.SpecialField ? 0 : 1).FirstOrDefault(x => x.Hidden ? e.Match.Groups[3].Value.ToUpper().Contains(x.Field.ToUpper()) : string.Equals(x.Field, ReplaceHelper.ReplaceQuotes(e.Match.Groups[3].Value), StringComparison.CurrentCultureIgnoreCase));

                if (values != null)
                {
                    string val = e.Match.Groups[3].Value;
                    for (int i = 0; i < runs.Count; i++)
                    {
                        var runItem = runs[i];
                        // Non-signing values are filled whether or not signing is on. Sign values
                        // are touched only when _sign is set; otherwise their marker text stays in
                        // the document.
                        if (values.Sign == false)
                        {
                            if (i == 0)
                            {
                                if (values.AnySignature)
                                {
                                    var match = _anySignatureMatch.Match(values.Field);
                                    // The party id comes from the stored field, such as
                                    // "Signature(12)" giving 12. If no number is found, the marker
                                    // is left as it is.
                                    if (match.Groups.Count > 1 && int.TryParse(match.Groups[1].Value, out var partyId))
                                    {
                                        AddPartySignature(e, runItem, _anySignature(partyId));
                                    }
                                }
                                else if (values.CurrentUserSignature == false)
                                {
                                    runItem.Font.HighlightColor = _highlight ? Color.Yellow : runItem.Font.HighlightColor;
                                    // GetValue, when present, computes the value from the raw
                                    // marker text. Otherwise the stored value is used, and
                                    // appending an empty string turns null into "".
                                    runItem.Text = (values.GetValue != null ? values.GetValue(val) : values.Value) + string.Empty;

                                    // Newlines become vertical tabs, which Word treats as manual
                                    // line breaks inside a run, and carriage returns are dropped.
                                    runItem.Text = runItem.Text.Replace('\n', '\v').Replace('\r'.ToString(), "");

                                    if (values.Type == FieldType.Currency)
                                    {
                                        decimal dec = default(decimal);
                                        // Only text that parses as a decimal is reformatted with
                                        // the current culture's currency format. For example,
                                        // "1234.5" becomes "$1,234.50" under en-US. Other text is
                                        // left as filled.
                                        if (decimal.TryParse(runItem.Text, out dec))
                                        {
                                            runItem.Text = string.Format("{0:C}", dec);
                                        }
                                    }
                                }
                                else
                                {
                                    AddCurrentUserSignature(e, runItem);
                                }
                            }
                            else
                            {
                                runItem.Text = string.Empty;
                            }
                        }
                        else if (_sign)
                        {
                            if (i == 0)
                            {
                                // The raw marker text must equal PartySignature exactly. A [label]
                                // or tag in the marker changes group 3 only, so a labelled marker
                                // still qualifies.
                                if (val == DocumentTemplateDataField.PartySignature.ToString())
                                {
                                    AddPartySignature(e, runItem, _signature.Value);
                                }
                                else if ((val == DocumentTemplateDataField.Date.ToString() || string.Compare(values.Field, DocumentTemplateHiddenField.SignatureDate.ToString(), true) == 0))
                                {
                                    // Date markers get the current local date and time. A
                                    // SignatureDate marker only gets text when its match contains
                                    // "signaturedate.", which is followed by a format expression.
                                    var dateNow = DateTime.Now;
                                    if (val == DocumentTemplateDataField.Date.ToString())
                                    {
                                        runItem.Text = dateNow.ToShortDateString() + " " + dateNow.ToShortTimeString();
                                    }
                                    else if (string.Compare(values.Field, DocumentTemplateHiddenField.SignatureDate.ToString(), true) == 0 && e.Match.Value.ToLower().Contains("signaturedate."))
                                    {
                                        using (FENRIZAParser parser = new FENRIZAParser(hasErrorString: false, checkForCaseReferences: false))
                                        {
                                            bool errorFound = false;
                                            // The "signaturedate." prefix is removed and the
                                            // remaining marker is wrapped in braces again. The
                                            // parser then evaluates it against the current
                                            // DateTime as its owner object.
                                            var evalString = Regex.Replace(e.Match.Value, "signaturedate.", "", RegexOptions.IgnoreCase);
                                            evalString = "{" + evalString + "}";
                                            parser.OwnerObject = dateNow;
                                            parser.Text = evalString;

                                            string value = parser.Run(ref errorFound, true);
                                            // A parse error blanks the marker rather than leaving
                                            // expression text in the document.
                                            runItem.Text = errorFound ? string.Empty : value;
                                        }
                                    }
                                }
                            }
                            else
                            {
                                runItem.Text = string.Empty;
                            }
                        }
                    }
                }

                return Aspose.Words.Replacing.ReplaceAction.Skip;
            }

            /// <summary>
            /// Inserts the image at the start of the matched node and clears the run's text. When
            /// the signature is null, only the text is cleared.
            /// </summary>
            private void AddPartySignature(Aspose.Words.Replacing.ReplacingArgs e, Aspose.Words.Run run, Image signature)
            {
                Aspose.Words.DocumentBuilder builder = new Aspose.Words.DocumentBuilder(e.MatchNode.Document as Aspose.Words.Document);
                builder.MoveTo(e.MatchNode);
              
                if (signature != null)
                {
                    builder.InsertImage(signature);
                }

                run.Text = string.Empty;
            }

            /// <summary>
            /// Same placement as AddPartySignature, but the image is the lazily loaded logged-in
            /// user signature.
            /// </summary>
            private void AddCurrentUserSignature(Aspose.Words.Replacing.ReplacingArgs e, Aspose.Words.Run run)
            {
                Aspose.Words.DocumentBuilder builder = new Aspose.Words.DocumentBuilder(e.MatchNode.Document as Aspose.Words.Document);
                builder.MoveTo(e.MatchNode);

              
                if (_currentUserSignature.Value != null)
                {
                    builder.InsertImage(_currentUserSignature.Value);
                }

                run.Text = string.Empty;
            }
        }
        /// <summary>
        /// Fills table and list markers. An &lt;LR&gt; marker becomes an inline, comma-joined list.
        /// Any other table marker spreads its values down the column of the cell that holds it.
        /// </summary>
        private class ReplaceTableValues : Aspose.Words.Replacing.IReplacingCallback
        {
            private readonly List<DocumentTemplateList> _lists;
            private readonly bool _highlight;

            public ReplaceTableValues(List<DocumentTemplateList> lists, bool highlight)
            {
                _lists = lists;
                _highlight = highlight;
            }
            public Aspose.Words.Replacing.ReplaceAction Replacing(Aspose.Words.Replacing.ReplacingArgs e)
            {
                if (e.Match.Value.Contains("<LR>"))
                {
                    HandleList(e);
                }
                else
                {
                    HandleTable(e);
                }

                return Aspose.Words.Replacing.ReplaceAction.Skip;
            }

            private void HandleList(Aspose.Words.Replacing.ReplacingArgs e)
            {
                var runs = ReplaceHelper.GetRuns(e.MatchNode, e.MatchOffset, e.Match.Value.Length);
                
                // Uses the same matching rule as single values: containment for Hidden lists,
                // otherwise case-insensitive equality after quotes are straightened.
                var list = _lists.FirstOrDefault(x => x.Hidden ? e.Match.Groups[3].Value.ToUpper().Contains(x.Field.ToUpper()) : string.Equals(x.Field, ReplaceHelper.ReplaceQuotes(e.Match.Groups[3].Value), StringComparison.CurrentCultureIgnoreCase));
                if (list != null)
                {
                    for (int i = 0; i < runs.Count; i++)
                    {
                        var runItem = runs[i];
                        if (i == 0)
                        {
                            runItem.Font.HighlightColor = _highlight ? Color.Yellow : runItem.Font.HighlightColor;
                            // All values but the last are joined with commas, and the last is
                            // appended with " and ". For example, A, B, C gives "A, B and C", one
                            // value gives "A", and none gives "".
                            string value = string.Join(", ", list.Values.Select(x => string.IsNullOrWhiteSpace(x.Value) ? "" : x.Value.Trim()).Take(list.Values.Count <= 1 ? list.Values.Count : list.Values.Count - 1));
                            if (list.Values.Count > 1)
                            {
                                value = value + " and " + list.Values[list.Values.Count - 1].Value;
                            }
                            runItem.Text = value + string.Empty;

                            runItem.Text = runItem.Text.Replace('\n', '\v').Replace('\r'.ToString(), "");
                        }
                        else
                        {
                            runItem.Text = string.Empty;
                        }
                    }
                }
            }

            /// <summary>
            /// Expands one column of the enclosing table. The code treats row 0 as a header and row
            /// 1 as the template row. The marker is replaced with placeholder text, row 1's cell is
            /// copied into later rows, rows are added as needed, and every remaining placeholder is
            /// then replaced with a value or emptied.
            /// </summary>
            private void HandleTable(Aspose.Words.Replacing.ReplacingArgs e)
            {
                //Find Cell Node and Its Index
                var cell = (Aspose.Words.Tables.Cell)GetCell(e.MatchNode);
                                
                // GetCell walks up the parents of the match node, so the marker is expected to sit
                // inside a table cell.
                var table = (Aspose.Words.Tables.Table)GetTable(cell);
                int cellIndex = cell.ParentRow.IndexOf(cell);

                var runs = ReplaceHelper.GetRuns(e.MatchNode, e.MatchOffset, e.Match.Value.Length);

                // This lookup uses exact, case-sensitive equality of the field, unlike HandleList.
                var list = _lists.FirstOrDefault(x => x.Field == ReplaceHelper.ReplaceQuotes(e.Match.Groups[3].Value));
                if (list != null)
                {
                    for (int i = 0; i < runs.Count; i++)
                    {
                        var runItem = runs[i];
                        if (i == 0)
                        {
                            runItem.Font.HighlightColor = _highlight ? Color.Yellow : runItem.Font.HighlightColor;
                            runItem.Text = _replaceText;
                        }
                        else
                        {
                            runItem.Text = string.Empty;
                        }
                    }

                    //Number of rows still needed for the values. Add 1 to include the 1st row
                    int totalRows = list.Values.Count - table.Rows.Count + 1;

                    for (int i = 2; i < table.Rows.Count; i++)
                    {
                        //Clear The Cell and Clone the 1st row cell for all existing rows
                        table.Rows[i].Cells[cellIndex].ChildNodes.Clear();
                        // Each later row's cell is refilled from row 1's cell, which now holds the
                        // placeholder. ReplaceText can then find it in every row.
                        var clonedCell = (Aspose.Words.Tables.Cell)table.Rows[1].Cells[cellIndex].Clone(true);
                        foreach (var child in clonedCell.ChildNodes)
                        {
                            table.Rows[i].Cells[cellIndex].AppendChild(child);
                        }
                    }

                    //Add copies of the row for the missing rows
                    for (int i = 0; i < totalRows; i++)
                    {
                        // The marker's row is cloned after its runs were set to the placeholder,
                        // so every added row carries the placeholder in this column.
                        table.Rows.Add(cell.ParentRow.Clone(true));
                    }

                    //Fill 1st Row
                    var TableRow = ((Aspose.Words.Tables.Cell)table.Rows[1].Cells[cellIndex]);
                    if (list.Values.Count > 1)
                    {
                        //Fill In Rest of Cells
                        for (int i = 1; i < list.Values.Count; i++)
                        {
                            // Value i goes to row i + 1, because row 0 is the header and row 1
                            // takes the first value.
                            Aspose.Words.Tables.Cell secondRowCell = (Aspose.Words.Tables.Cell)table.Rows[i + 1].Cells[cellIndex];
                            ReplaceText(secondRowCell, list.Values[i].Value);
                        }
                    }

                    // Rows left over after the values are emptied.
                    for (int i = 2; i < table.Rows.Count; i++)
                    {
                        // ReplaceText only changes runs whose text is still exactly the
                        // placeholder. Rows filled above keep their values, and only unused rows
                        // are blanked.
                        ReplaceText(table.Rows[i].Cells[cellIndex], "");
                    }

                    // Row 1 is filled last with the first value, or emptied when the list has no
                    // values.
                    ReplaceText(TableRow, list.Values.Count > 0 ? list.Values[0].Value : "");
                }
            }

            /// <summary>
            /// Walks the node tree depth-first and replaces only runs whose whole text equals the
            /// placeholder, applying the same newline conversion used for single values.
            /// </summary>
            private void ReplaceText(Aspose.Words.Node node, string replace)
            {
                if (node is Aspose.Words.Run && ((Aspose.Words.Run)node).Text == _replaceText)
                {
                    ((Aspose.Words.Run)node).Text = replace == null ? "" : replace.Replace('\n', '\v').Replace('\r'.ToString(), "");

                }
                else if (node is Aspose.Words.CompositeNode)
                {
                    foreach (var childNode in ((Aspose.Words.CompositeNode)node).ChildNodes)
                    {
                        ReplaceText(childNode, replace);
                    }
                }
            }

            /// <summary>
            /// Returns the nearest ancestor cell, or null when the node is not inside a table.
            /// </summary>
            private Aspose.Words.Node GetCell(Aspose.Words.Node node)
            {
                if (node == null || node is Aspose.Words.Tables.Cell)
                {
                    return node;
                }

                return GetCell(node.ParentNode);
            }

            /// <summary>
            /// Returns the nearest ancestor table. The cell passed in must belong to one.
            /// </summary>
            private Aspose.Words.Node GetTable(Aspose.Words.Node node)
            {
                if (node is Aspose.Words.Tables.Table)
                {
                    return node;
                }

                return GetTable(node.ParentNode);
            }
        }

        private static class ReplaceHelper
        {
            /// <summary>
            /// Returns the runs that cover a match, splitting at both ends so that no outside text
            /// is included. For example, for run "ab{X}cd" at offset 2 with length 3, the first
            /// split leaves "ab" and continues with "{X}cd". That run is longer than 3, so it is
            /// split again into "{X}" and "cd", and the result is just "{X}".
            /// </summary>
            public static List<Aspose.Words.Run> GetRuns(Aspose.Words.Node currentNode, int offset, int length)
            {
                if (offset > 0)
                {
                    currentNode = SplitRun((Aspose.Words.Run)currentNode, offset);
                }

                List<Aspose.Words.Run> runs = new List<Aspose.Words.Run>();
                var remainingLength = length;
                // Whole runs are taken while they fit in the remaining length. Sibling nodes that
                // are not runs are skipped when moving to the next one.
                while (remainingLength > 0 && currentNode != null && currentNode.GetText().Length <= remainingLength)
                {
                    runs.Add((Aspose.Words.Run)currentNode);
                    remainingLength -= currentNode.GetText().Length;

                    do
                    {
                        currentNode = currentNode.NextSibling;
                    } while (currentNode != null && currentNode.NodeType != Aspose.Words.NodeType.Run);
                }

                if (currentNode != null && remainingLength > 0)
                {
                    // The last partial run keeps the leading remainingLength characters, and its
                    // tail moves into a new run after it.
                    SplitRun((Aspose.Words.Run)currentNode, remainingLength);
                    runs.Add((Aspose.Words.Run)currentNode);
                }

                return runs;
            }

            /// <summary>
            /// Splits a run at the given position. The original keeps the text before it and a full
            /// clone placed right after holds the rest, so both keep the same formatting. The clone
            /// is returned.
            /// </summary>
            private static Aspose.Words.Run SplitRun(Aspose.Words.Run run, int position)
            {

                Aspose.Words.Run afterRun = (Aspose.Words.Run)run.Clone(true);
                afterRun.Text = run.Text.Substring(position);
                run.Text = run.Text.Substring(0, position);
                run.ParentNode.InsertAfter(afterRun, run);
                return afterRun;
            }

            private static readonly string[] _replaceQuotes = { "“", "”" };
            /// <summary>
            /// Turns curly opening and closing double quotes into straight quotes, so fields typed
            /// with Word's smart quotes compare equal to stored field names.
            /// </summary>
            public static string ReplaceQuotes(string input)
            {
                foreach (string quote in _replaceQuotes)
                {
                    input = input.Replace(quote, "\"");
                }

                return input;
            }

            /// <summary>
            /// Strips every angle bracket, turning a "&lt;Tag&gt;" group into "Tag" for lookup by
            /// field name.
            /// </summary>
            public static string ReplaceLessThanGreaterThan(string input)
            {
                return input.Replace("<", "").Replace(">", "");
            }
        }
        #endregion
    }
}
