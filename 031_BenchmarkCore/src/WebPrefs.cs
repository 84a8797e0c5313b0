/*
 * Holds web preferences as data members: defaults for the case tab, search, home page, party role
 * names, notes, calendar and task views, court docket layout and sorting, email prompts, and
 * document annotation display. The order and visibility of case summary sections, and the court
 * docket column choices, are kept as lists of Section-derived items. A static table,
 * CaseSummarySectionsList, lists the known case summary sections by key and is shared by all
 * instances. Section supplies Name and Visible to every item type here, and
 * CourtDocketCasesColumnItem adds column metadata plus delegates that are evaluated at run time.
 */
using System;
using System.Collections.Generic;
using System.Data.Common;
using System.Data.SqlClient;
using System.Runtime.Serialization;
using System.Web.Script.Serialization;

namespace Benchmark.Core
{
    /// <summary>
    /// Description for WebPrefs
    /// </summary>
    [DataContract]
    [Serializable]
    public class WebPrefs : BaseItem<WebPrefs>
    {
        /// <summary>
        /// Maps each section key to a pair of a title and a second string that is either empty or a
        /// name; Fees and Transactions share the same second value. As a public static field, it is
        /// shared process-wide and any caller can change it, and key lookups are case-sensitive
        /// under the default comparer. Keys must stay unique, because a duplicate in the
        /// initializer throws ArgumentException when the type initializes.
        /// </summary>
        public static Dictionary<string, Tuple<string, string>> CaseSummarySectionsList = new Dictionary<string, Tuple<string, string>>
        {
            {"Summary", new Tuple<string, string>("Summary", "")},
            {"Parties", new Tuple<string, string>("Parties", "")},
            {"PartyDispositions", new Tuple<string, string>("Party Dispositions", "WebViewPartyDispositionDetail")},
            {"Charges", new Tuple<string, string>("Charges", "")},
            {"Events", new Tuple<string, string>("Events", "")},
            {"Compliances", new Tuple<string, string>("Compliances", "WebViewCaseCompliances")},
            {"Fees", new Tuple<string, string>("Fees", "WebViewCaseFees")},
            {"Transactions", new Tuple<string, string>("Transactions", "WebViewCaseFees")},
            {"Registry", new Tuple<string, string>("Registry", "WebViewCaseRegistry")},
            {"Garnishments", new Tuple<string, string>("Garnshiments", "WebViewCaseGarnishments")},
            {"ProcessActions", new Tuple<string, string>("Process Actions", "WebViewCaseProcessActions")},
            {"Dockets", new Tuple<string, string>("Dockets", "")}
        };

        #region DefaultCaseTab
        /// <summary>
        /// Defaults to null, like the other string preferences here; nothing in this class fills in
        /// a value.
        /// </summary>
        [DataMember]
        public string DefaultCaseTab { get; set; }

        #endregion
        #region DefaultDocumentFilterEnabled
        /// <summary>
        /// Bool preferences default to false when they are not set or not present.
        /// </summary>
        [DataMember]
        public bool DefaultDocumentFilterEnabled { get; set; }
           #endregion

        #region DefaultSearchOption
  
        [DataMember]
        public string DefaultSearchOption { get; set; }
        #endregion

        #region DefaultHomePage
      


        [DataMember]
        public string DefaultHomePage { get; set; }
     
        #endregion

        #region Plaintiff Default
 

        /// <summary>
        /// PlaintiffDefault, DefendantDefault, JudgeDefault and AttorneyDefault are free strings
        /// that this class does not validate.
        /// </summary>
        [DataMember]
        public string PlaintiffDefault { get; set; }

        #endregion

        #region Defendant Default
  
        [DataMember]
        public string DefendantDefault { get; set; }
        #endregion

        #region Judge Default
    
        [DataMember]
        public string JudgeDefault { get; set; }
        #endregion

        #region Attorney Default
  
        [DataMember]
        public string AttorneyDefault { get; set; }
        #endregion

        #region CaseFile Default
    
        [DataMember]
        public string DefaultCaseFileRequestLocation { get; set; }
        #endregion

        #region CaseFile Default
      
        [DataMember]
        public string DefaultCaseFileRequestRequestor { get; set; }
        #endregion

        #region DefaultNoteSecurity
        [DataMember]
        public string DefaultNoteSecurity { get; set; }
        #endregion

        #region IncludeAliasDefault
        [DataMember]
        public string IncludeAliasDefault { get; set; }
        #endregion

        #region CaseHistoryMatchingCasesCriteria
        [DataMember]
        public string CaseHistoryMatchingCasesCriteria { get; set; }
        #endregion

        #region CalendarColor
   
        [DataMember]
        public string CalendarColor { get; set; }
        #endregion

        #region DefaultCalendarView
        [DataMember]
        public string DefaultCalendarView { get; set; }
        #endregion

        #region DefaultTasksSort
        [DataMember]
        public string DefaultTasksSort { get; set; }
        #endregion

        #region DefaultTasksSortDirection
        /// <summary>
        /// The direction is a free string, and this class does not restrict its values.
        /// </summary>
        [DataMember]
        public string DefaultTasksSortDirection { get; set; }
        #endregion

        #region DefaultTasksFilter
      
        [DataMember]
        public string DefaultTasksFilter { get; set; }
        #endregion

        #region TodayButtons
        [DataMember]
        public string TodayButtons { get; set; }
        #endregion

        #region SummaryDocketsView
        [DataMember]
        public string SummaryDocketsView { get; set; }
        #endregion
      
        #region CourtDocketsGrouped
   
        [DataMember]
        public bool CourtDocketsGrouped { get; set; }
        #endregion
       
        #region CourtDocketsGroupedEventType
        [DataMember]
        public bool CourtDocketsGroupedEventType { get; set; }

        /// <summary>
        /// Sits inside the CourtDocketsGroupedEventType region but is a separate flag.
        /// </summary>
        [DataMember]
        public bool CourtDocketsCasesCaseSummary { get; set; }

        #endregion

        #region DefaultCourtDocketJudge
   
        [DataMember]
        public string DefaultCourtDocketJudge { get; set; }
        #endregion

        #region CaseSummarySection
        /// <summary>
        /// Null until assigned; each entry names a section and says whether it is visible and
        /// whether it starts collapsed.
        /// </summary>
        [DataMember]
        public List<CaseSummarySection> CaseSummarySection { get; set; }
        #endregion

        #region CourtDocketCasesColumns
        /// <summary>
        /// Entries are CourtDocketCasesColumn, which adds nothing to Section, so only each column's
        /// name and visibility are stored.
        /// </summary>
        [DataMember]
        public List<CourtDocketCasesColumn> CourtDocketCasesColumns { get; set; }
        #endregion

        #region CourtDocketCasesSort
     
        [DataMember]
        public string CourtDocketCasesSort { get; set; }
        #endregion

        #region WorkQueueOrderSort
 
        [DataMember]
        public string WorkQueueOrderSort { get; set; }
        #endregion
      
        #region CaseDocketSplitSize
        /// <summary>
        /// Stored as a decimal, so fractional split sizes can be kept; the default is 0.
        /// </summary>
        [DataMember]
        public decimal CaseDocketSplitSize { get; set; }
        #endregion

        #region CourtDocketCasesSortDirection
        [DataMember]
        public string CourtDocketCasesSortDirection { get; set; }
        #endregion

        #region EmailDefaultServiceable
        [DataMember]
        public bool EmailDefaultServiceable { get; set; }
        #endregion

        #region Prompt For Email Proposed Orders
  
        [DataMember]
        public bool PromptForEmailProposedOrder { get; set; }
        #endregion

        #region CourtDocketCasesResultFilter
  
        [DataMember]
        public string CourtDocketCasesResultFilter { get; set; }
        #endregion

        #region CourtDocketCasesHidePendingColor
      
        [DataMember]
        public bool CourtDocketCasesHidePendingColor { get; set; }
        #endregion

        #region CourtDocketCasesCompleteFilter
        [DataMember]
        public string CourtDocketCasesCompleteFilter { get; set; }
        #endregion

        #region AnnotationFontSize

        /// <summary>
        /// AnnotationFontSize
        /// </summary>
        /// <example>
        /// <AnnotationFontSize>1.0</AnnotationFontSize>
        /// </example>
        [DataMember]
        public int AnnotationFontSize { get; set; }

        #endregion

        #region AnnotationFontFamily

        /// <summary>
        /// AnnotationFontFamily
        /// </summary>
        /// <example>
        /// <AnnotationFontFamily>Roboto</AnnotationFontFamily>
        /// </example>
        [DataMember]
        public string AnnotationFontFamily { get; set; }

        #endregion


        #region DefaultImageFitTo

        /// <summary>
        /// DefaultImageFitTo
        /// </summary>
        /// <example>
        /// <DefaultImageFitTo>1.0</DefaultImageFitTo>
        /// </example>
        [DataMember]
        public string DefaultImageFitTo { get; set; }

        #endregion
        

    }

    /// <summary>
    /// Description for CaseSummarySection.
    /// </summary>
    [DataContract]
    [Serializable]
    public class CaseSummarySection : Section
    {
        #region Collapsed
   

        /// <summary>
        /// Adds only Collapsed to Section's Name and Visible.
        /// </summary>
        [DataMember]
        public bool Collapsed{ get; set; }
        #endregion
      
    }
    /// <summary>
    /// Description for CourtDocketCasesColumn.
    /// </summary>
    [DataContract]
    [Serializable]
    public class CourtDocketCasesColumn: Section
    {
    
    }

    /// <summary>
    /// Description for Section.
    /// </summary>
    [DataContract]
    [Serializable]
    public class Section
    {

        #region Name
     
        /// <summary>
        /// Name and Visible are the only data that every Section-derived item shares, and Visible
        /// defaults to false.
        /// </summary>
        [DataMember]
        public string Name{ get; set; }
        #endregion

        #region Visible
      
        [DataMember]
        public bool Visible{ get; set; }
        #endregion
    }
    /// <summary>
    /// Description for CourtDocketCasesColumnItem.
    /// </summary>
    [DataContract]
    [Serializable]
    public class CourtDocketCasesColumnItem : Section
    {
        #region Column
     
        /// <summary>
        /// Column
        /// </summary>
        /// <example>
        /// <Column>Column</Column>
        /// </example>
        [DataMember]
        public string Column { get; set; }
        #endregion

        #region Description

        /// <summary>
        /// Description
        /// </summary>
        /// <example>
        /// <Description>Description</Description>
        /// </example>
        [DataMember]
        public string Description { get; set; }     
        #endregion

        #region Access
       
        /// <summary>
        /// Access
        /// </summary>
        /// <example>
        /// <Access>true</Access>
        /// </example>
        [DataMember]
        public Func<bool> Access { get; set; }
        #endregion

        #region CannotSort

        /// <summary>
        /// CannotSort
        /// </summary>
        /// <example>
        /// <CannotSort>true</CannotSort>
        /// </example>
        [DataMember]
        public bool CannotSort { get; set; }
        #endregion

        #region Sort
    
        /// <summary>
        /// Takes an EventCase and returns an object. Like Access, it is a delegate, so its value is
        /// code supplied at run time rather than stored data.
        /// </summary>
        [DataMember]
        public Func<EventCase, object> Sort{ get; set; }
        #endregion
    }
}
