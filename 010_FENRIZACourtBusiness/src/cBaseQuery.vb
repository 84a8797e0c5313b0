Imports System.Reflection
Imports System.Web
Imports System.IO
Imports FENRIZA.Constants.Court.Common
Imports FENRIZA.Constants.Court.StringManipulation
Imports FENRIZA.Constants.Court.FileSystem
Imports FENRIZA.Constants.Court.EncryptAndDecrypt
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Individual Row DB Class for tblQuery SQL Table
''' </summary>
<Serializable(), _
  FENRIZATableInfo("tblQuery", "Stores query information to perform searches, run reports, etc.", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Item, _
    ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cQuery", CollectionClassName:="cQueries", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), _
  System.ComponentModel.Category("Foreign Parents"), _
  System.ComponentModel.Description("Stores query information to perform searches, run reports, etc. - Individual Row Class for the tblQuery Table")> _
Public MustInherit Class cBaseQuery
  Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Private Properties (DBTableName = tblQuery) "
  ''' <summary>
  ''' Primary Key Identity value for tblQuery
  ''' </summary>
  Protected _QueryID As Integer = 0
  ''' <summary>
  ''' User or system defined code to identify the query.
  ''' </summary>
  Protected _QueryKey As String = String.Empty
  ''' <summary>
  ''' The Short descriptive display name for the Query.
  ''' </summary>
  Protected _Description As String = String.Empty
  ''' <summary>
  ''' The description for toolbar items for those items that are created dynamically. This includes Admin, Reports, and Queries (Although the queries doesnt actually show up anywhere, the other two are actually derived from the query table.
  ''' </summary>
  Protected _LongDescription As String = String.Empty
  ''' <summary>
  ''' The type or context of the query.  Valid query types:  Admin, Report, Subreport, Search.  Other types may be defined as the court project is developed.
  ''' </summary>
  Protected _QueryType As String = String.Empty
  ''' <summary>
  ''' The actual SQL query to be run against the database.
  ''' </summary>
  Protected _QueryText As String = String.Empty
  ''' <summary>
  ''' Subcategories of queries within the query type.  These may be used to group like reports, admin queries, or searches.
  ''' </summary>
  Protected _QueryGroup As String = String.Empty
  ''' <summary>
  ''' Used for Filter control on admins, Special Markers for queries, should be a CSV list of Key/Value pairs in the format of key1=value1,key2=value2
  ''' </summary>
  Protected _ProgramControl As String = String.Empty
  ''' <summary>
  ''' Right Name Associated with Viewing/Updating this Query, Leave Blank for all access
  ''' </summary>
  Protected _AccessRightName As String = String.Empty
  ''' <summary>
  ''' A value here indicates that 1) this is a dishboard query 2) the rightname to examine to determine if a user should see this query.  Please remeber to enter values in the DashBoardDefault field for any query fields for this query if a value is entered here.
  ''' </summary>
  Protected _DashboardRightName As String = String.Empty
  ''' <summary>
  ''' Default Printer name to send this report or form query.  (Please verify this description)
  ''' </summary>
  Protected _Printer As String = String.Empty
  ''' <summary>
  ''' If this querytype is used to populate a menu, then you can hide a particular query from showing on a menu or selection by setting this to true.
  ''' </summary>
  Protected _HideOnMainMenu As Boolean = False
  ''' <summary>
  ''' Whether or not this query (report) should be finalized upon attaining all the necessary data (TRUE) OR put this query in a queue to be manually finalized(FALSE).
  ''' </summary>
  Protected _AutoFinalize As Boolean = False
  ''' <summary>
  ''' If set, then a case docket with specified DocketCodeID will be created automatically when the form/report is printed from within a case.
  ''' </summary>
  Protected _DocketCodeID As Integer = 0
  ''' <summary>
  ''' If DocketCodeID > 0 and AutoDocketImage = True, then when the form is printed the image will be automatically written to the auto-docket record that was added.
  ''' </summary>
  Protected _AutoDocketImage As Boolean = False
  ''' <summary>
  ''' REQUIREDBYQUERYPRESERVETOOL:  Flag to indicate whether to use frmSearchGrid (True) or frmSearch (False) when querying the user for queryfield values.
  ''' </summary>
  Protected _UseSearchGrid As Boolean = False
  ''' <summary>
  ''' The special use code from tblLookup (LookupGroup = 'QuerySpecialUseCodes') to indicate what special uses (if any) this query has. 
  ''' </summary>
  Protected _SpecialUseCode As Int16 = 0
  ''' <summary>
  ''' True/False if the query is a Word Document
  ''' </summary>
  Protected _WordForm As Boolean = False
  ''' <summary>
  ''' If true then the document will not be protected for core changes
  ''' </summary>
  Protected _WordAllowEditing As Boolean = False
  ''' <summary>
  ''' Required by Query Preserve Tool:  If True, then this will ADD a new record into tblQuery EVEN IF there is a 100% match.
  ''' </summary>
  Protected _AddAsNew As Boolean = False
  ''' <summary>
  ''' Required by Query Preserve Tool:  If True, then this will UPDATE the existing query ID matching this ID.
  ''' </summary>
  Protected _UpdateQry As Boolean = False
  ''' <summary>
  ''' Flag to indicate whether or not this report should be available in In-Court processing.
  ''' </summary>
  Protected _ICPReport As Boolean = False
  ''' <summary>
  ''' Enumeration describing how the user wants to view the report.(0 = Display to User (modal); 1 = Display To User (MDI); 2 = Do Not Display)(tblLookup.LookupGroup = 'ReportDisplayType')
  ''' </summary>
  Protected _DisplayType As Integer = 0
  ''' <summary>
  ''' Enumeration describing what actions should be taken with this report when it is finalized.(0 = AutoDocketAndPrint; 1 = Autodocket Only; 2 = Print Only; 3 = None.(tblLookup.LookupGroup = 'ReportFinalizeType')
  ''' </summary>
  Protected _FinalizeType As Integer = 0
  ''' <summary>
  ''' Indicates if a table should be truncated when importing a list.
  ''' </summary>
  Protected _TruncateOnImport As Boolean = False
  ''' <summary>
  ''' Indicates if a case list should be run following an import, and if so, the QueryID of the case list that should be run.
  ''' </summary>
  Protected _RunCaseListID As Integer = 0
  ''' <summary>
  ''' For a CaseList, default directory to export case list results to.  For an ImportList, default directory to import from.
  ''' </summary>
  Protected _DefaultDirectory As String = String.Empty
  ''' <summary>
  ''' For a CaseList, default file extension to use when exporting case list results.  For an ImportList, default file extension to import.
  ''' </summary>
  Protected _DefaultExtension As String = String.Empty
  ''' <summary>
  ''' For a CaseList, default filter to use when exporting case list results.  For an ImportList, default filter to use when importing a file.
  ''' </summary>
  Protected _DefaultFilter As String = String.Empty
  ''' <summary>
  ''' For a CaseList, default delimiter to use when exporting the case list results.  For an ImportList, column delimiter used in the file.
  ''' </summary>
  Protected _DefaultDelimiter As String = String.Empty
  ''' <summary>
  ''' Default text qualifier to use when exporting results from a Case List.
  ''' </summary>
  Protected _DefaultTextQualifier As String = String.Empty
  ''' <summary>
  ''' When importing a file, if this field is populated the file imported will be moved to this location following the import.
  ''' </summary>
  Protected _DefaultProcessedDirectory As String = String.Empty
  ''' <summary>
  ''' Indicates the number of rows to skip when importing a file.
  ''' </summary>
  Protected _SkipRowCount As Integer = 0
  ''' <summary>
  ''' Order in which to display for incourt.
  ''' </summary>
  Protected _DisplayOrder As Integer = 0
  ''' <summary>
  ''' REQUIREDBYQUERYPRESERVETOOL: Determines whether query is shown on print menu on the web
  ''' </summary>
  Protected _ShowOnWeb As Boolean = False
  ''' <summary>
  ''' Specifies columns to export and order of columns to export for CaseList and ExportList queries.  If this field is blank, then all columns in a case list will be written out to the export file in the column order present in the case list.
  ''' </summary>
  Protected _ExportFieldNames As String = String.Empty
  ''' <summary>
  ''' Party ID that created this record.
  ''' </summary>
  Protected _CreateByUserID As Integer = 0
  ''' <summary>
  ''' Date and Time of Record Creation
  ''' </summary>
  Protected _CreateDate As DateTime = Nothing
  ''' <summary>
  ''' Party ID that last modified this record.
  ''' </summary>
  Protected _ModifyByUserID As Integer = 0
  ''' <summary>
  ''' The last date/time this record was modified.
  ''' </summary>
  Protected _ModifyDate As DateTime = Nothing
  ''' <summary>
  ''' REQUIREDBYQUERYPRESERVETOOL: Flag to indicate whether or not to refresh the case list after an action has been applied.
  ''' </summary>
  Protected _RefreshAfterListAction As Boolean = False
  ''' <summary>
  ''' REQUIREDBYQUERYPRESERVETOOL: Flag to indicate to delay printing this report until after the transaction is posted.  This applies only to forms printed in the cashier screen.
  ''' </summary>
  Protected _DelayPrintingUntilAfterPost As Boolean = False
  ''' <summary>
  ''' Identifier of the tblSequenceNumber record used to set the PurgeDispositionNumber of a purge record
  ''' </summary>
  Protected _PurgeSequenceID As Integer = 0
  ''' <summary>
  ''' The format for the disposition number of a purge record.
  ''' </summary>
  Protected _PurgeDispositionFormat As String = String.Empty
  ''' <summary>
  ''' Identifier of storage container record used to assign case file locations when finalizing purges.
  ''' </summary>
  Protected _PurgeStorageContainerID As Integer = 0
  ''' <summary>
  ''' Comma delimited list of docket codes to append to a generated document in the order of the docket codes listed
  ''' </summary>
  Protected _AppendToImage As String = String.Empty
  ''' <summary>
  ''' Associated DocumentTemplate, used for DocumentTemplate forms on the client
  ''' </summary>
  Protected _DocumentTemplateID As Integer = 0
  ''' <summary>
  ''' Flag to indicate whether or not this query is a SSRS report.
  ''' </summary>
  Protected _SSRSReport As Boolean = False
#End Region

#Region " Constructors "
  ''' <summary>
  ''' Initializes a new instance of the <see cref="cBaseQuery"/> class.
  ''' </summary>
  ''' <param name="pDB">The database to be used for this class.</param>
  ''' <param name="pGlobal">The global class object to be used.</param>
  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
    ' MyBase.New runs before the checks below, so the base class receives pDB even when it is
    ' Nothing or the shared database.
    MyBase.New(pDB)
    ' The global is stored only when it is not CourtDataLayer.GlobalsShared. Both Nothing and
    ' the shared instance leave _GlobalClass as Nothing, and GlobalClass then reads the shared
    ' global on each access rather than holding that reference.
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
      Me._GlobalClass = pGlobal
    End If
    ' Same rule for the database: _DB_ is assigned only for a database that is not Nothing and
    ' not CourtDataLayer.DataBaseShared. In the other cases, whatever MyBase.New(pDB) set up is
    ' left as it is.
    If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
      Me._DB_ = pDB
    End If
    ' Init is overridable and runs inside this constructor. A derived class's override therefore
    ' runs before that derived class's own field initializers and constructor body, so it must
    ' not rely on them.
    Init()
  End Sub

  ''' <summary>
  ''' Initializes a new instance of the <see cref="cBaseQuery"/> class.
  ''' </summary>
  Public Sub New()
    MyBase.New()
    ' No database is passed to the base class on this path, and _GlobalClass stays Nothing, so
    ' GlobalClass falls back to the shared global.
    Init()
  End Sub

  ''' <summary>
  ''' Initializations of Class (Set default values) - Called by NEW and Load(ID)
  ''' </summary>
  ''' <remarks>If you want to load some DEFAULT values, overload this class</remarks>
  Public Overrides Sub Init()
    ' Base defaults are applied first; anything this class sets must come after this call.
    MyBase.Init()
    ' Set after MyBase.Init, so the value given here is the one that stands when Init returns.
    Me._HasChildTable = True
  End Sub
#End Region

#Region " Column Handling  "
  ''' <summary>
  ''' Gets the parent (if any) Collection of <see cref="cQueries"></see> objects.
  ''' </summary>
  <System.ComponentModel.Browsable(False), System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Description("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentQueries() As cQueries
    Get
      ' CType returns Nothing when there is no parent collection and throws InvalidCastException
      ' when the parent is some other collection type.
      Return CType(Me.ParentCollection, cQueries)
    End Get
  End Property
  ''' <summary>
  ''' Gets the value
  ''' </summary>
  Public Overrides Property ID() As Int32
    Get
      ' ID and QueryID share the _QueryID field, so each one reads what the other wrote.
      Return Me._QueryID
    End Get
    Set(ByVal Value As Int32)
      ' Writing through ID stores the key without calling ValueChanged and without raising
      ' QueryIDChanged. Set QueryID instead when the change has to pass through ValueChanged and
      ' the event.
      Me._QueryID = Value
    End Set
  End Property
#Region " Column Change Events "
  ''' <summary>
  ''' Event fired when the value in the "QueryID" property changes.
  ''' </summary>
  ''' <remarks>Primary Key Identity value for tblQuery</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""QueryID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event QueryIDChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "QueryKey" property changes.
  ''' </summary>
  ''' <remarks>User or system defined code to identify the query.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""QueryKey"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event QueryKeyChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "Description" property changes.
  ''' </summary>
  ''' <remarks>The Short descriptive display name for the Query.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""Description"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event DescriptionChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "LongDescription" property changes.
  ''' </summary>
  ''' <remarks>The description for toolbar items for those items that are created dynamically. This includes Admin, Reports, and Queries (Although the queries doesnt actually show up anywhere, the other two are actually derived from the query table.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""LongDescription"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event LongDescriptionChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "QueryType" property changes.
  ''' </summary>
  ''' <remarks>The type or context of the query.  Valid query types:  Admin, Report, Subreport, Search.  Other types may be defined as the court project is developed.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""QueryType"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event QueryTypeChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "QueryText" property changes.
  ''' </summary>
  ''' <remarks>The actual SQL query to be run against the database.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""QueryText"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event QueryTextChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "QueryGroup" property changes.
  ''' </summary>
  ''' <remarks>Subcategories of queries within the query type.  These may be used to group like reports, admin queries, or searches.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""QueryGroup"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event QueryGroupChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "ProgramControl" property changes.
  ''' </summary>
  ''' <remarks>Used for Filter control on admins, Special Markers for queries.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""ProgramControl"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event ProgramControlChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "AccessRightName" property changes.
  ''' </summary>
  ''' <remarks>Right Name Associated with Viewing/Updating this Query, Leave Blank for all access</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""AccessRightName"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event AccessRightNameChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "DashboardRightName" property changes.
  ''' </summary>
  ''' <remarks>A value here indicates that 1) this is a dishboard query 2) the rightname to examine to determine if a user should see this query.  Please remeber to enter values in the DashBoardDefault field for any query fields for this query if a value is entered here.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""DashboardRightName"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event DashboardRightNameChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "Printer" property changes.
  ''' </summary>
  ''' <remarks>Default Printer name to send this report or form query.  (Please verify this description)</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""Printer"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event PrinterChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "HideOnMainMenu" property changes.
  ''' </summary>
  ''' <remarks>If this querytype is used to populate a menu, then you can hide a particular query from showing on a menu or selection by setting this to true.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""HideOnMainMenu"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event HideOnMainMenuChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "AutoFinalize" property changes.
  ''' </summary>
  ''' <remarks>Whether or not this query (report) should be finalized upon attaining all the necessary data (TRUE) OR put this query in a queue to be manually finalized(FALSE).</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""AutoFinalize"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event AutoFinalizeChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "DocketCodeID" property changes.
  ''' </summary>
  ''' <remarks>If set, then a case docket with specified DocketCodeID will be created automatically when the form/report is printed from within a case.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""DocketCodeID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event DocketCodeIDChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "AutoDocketImage" property changes.
  ''' </summary>
  ''' <remarks>If DocketCodeID > 0 and AutoDocketImage = True, then when the form is printed the image will be automatically written to the auto-docket record that was added.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""AutoDocketImage"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event AutoDocketImageChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "UseSearchGrid" property changes.
  ''' </summary>
  ''' <remarks>REQUIREDBYQUERYPRESERVETOOL:  Flag to indicate whether to use frmSearchGrid (True) or frmSearch (False) when querying the user for queryfield values.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""UseSearchGrid"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event UseSearchGridChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "SpecialUseCode" property changes.
  ''' </summary>
  ''' <remarks>The special use code from tblLookup (LookupGroup = 'QuerySpecialUseCodes') to indicate what special uses (if any) this query has. </remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""SpecialUseCode"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event SpecialUseCodeChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "WordForm" property changes.
  ''' </summary>
  ''' <remarks>True/False if the query is a Word Document</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""WordForm"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event WordFormChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "WordAllowEditing" property changes.
  ''' </summary>
  ''' <remarks>If true then the document will not be protected for core changes</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""WordAllowEditing"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event WordAllowEditingChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "AddAsNew" property changes.
  ''' </summary>
  ''' <remarks>Required by Query Preserve Tool:  If True, then this will ADD a new record into tblQuery EVEN IF there is a 100% match.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""AddAsNew"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event AddAsNewChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "UpdateQry" property changes.
  ''' </summary>
  ''' <remarks>Required by Query Preserve Tool:  If True, then this will UPDATE the existing query ID matching this ID.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""UpdateQry"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event UpdateQryChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "ICPReport" property changes.
  ''' </summary>
  ''' <remarks>Flag to indicate whether or not this report should be available in In-Court processing.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""ICPReport"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event ICPReportChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "DisplayType" property changes.
  ''' </summary>
  ''' <remarks>Enumeration describing how the user wants to view the report.(0 = Display to User (modal); 1 = Display To User (MDI); 2 = Do Not Display)(tblLookup.LookupGroup = 'ReportDisplayType')</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""DisplayType"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event DisplayTypeChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "FinalizeType" property changes.
  ''' </summary>
  ''' <remarks>Enumeration describing what actions should be taken with this report when it is finalized.(0 = AutoDocketAndPrint; 1 = Autodocket Only; 2 = Print Only; 3 = None.(tblLookup.LookupGroup = 'ReportFinalizeType')</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""FinalizeType"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event FinalizeTypeChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "TruncateOnImport" property changes.
  ''' </summary>
  ''' <remarks>Indicates if a table should be truncated when importing a list.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""TruncateOnImport"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event TruncateOnImportChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "RunCaseListID" property changes.
  ''' </summary>
  ''' <remarks>Indicates if a case list should be run following an import, and if so, the QueryID of the case list that should be run.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""RunCaseListID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event RunCaseListIDChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "DefaultDirectory" property changes.
  ''' </summary>
  ''' <remarks>For a CaseList, default directory to export case list results to.  For an ImportList, default directory to import from.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""DefaultDirectory"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event DefaultDirectoryChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "DefaultExtension" property changes.
  ''' </summary>
  ''' <remarks>For a CaseList, default file extension to use when exporting case list results.  For an ImportList, default file extension to import.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""DefaultExtension"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event DefaultExtensionChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "DefaultFilter" property changes.
  ''' </summary>
  ''' <remarks>For a CaseList, default filter to use when exporting case list results.  For an ImportList, default filter to use when importing a file.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""DefaultFilter"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event DefaultFilterChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "DefaultDelimiter" property changes.
  ''' </summary>
  ''' <remarks>For a CaseList, default delimiter to use when exporting the case list results.  For an ImportList, column delimiter used in the file.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""DefaultDelimiter"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event DefaultDelimiterChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "DefaultTextQualifier" property changes.
  ''' </summary>
  ''' <remarks>Default text qualifier to use when exporting results from a Case List.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""DefaultTextQualifier"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event DefaultTextQualifierChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "DefaultProcessedDirectory" property changes.
  ''' </summary>
  ''' <remarks>When importing a file, if this field is populated the file imported will be moved to this location following the import.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""DefaultProcessedDirectory"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event DefaultProcessedDirectoryChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "SkipRowCount" property changes.
  ''' </summary>
  ''' <remarks>Indicates the number of rows to skip when importing a file.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""SkipRowCount"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event SkipRowCountChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "DisplayOrder" property changes.
  ''' </summary>
  ''' <remarks>Order in which to display for incourt.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""DisplayOrder"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event DisplayOrderChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "ShowOnWeb" property changes.
  ''' </summary>
  ''' <remarks>REQUIREDBYQUERYPRESERVETOOL: Determines whether query is shown on print menu on the web</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""ShowOnWeb"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event ShowOnWebChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "ExportFieldNames" property changes.
  ''' </summary>
  ''' <remarks>Specifies columns to export and order of columns to export for CaseList and ExportList queries.  If this field is blank, then all columns in a case list will be written out to the export file in the column order present in the case list.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""ExportFieldNames"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event ExportFieldNamesChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "CreateByUserID" property changes.
  ''' </summary>
  ''' <remarks>Party ID that created this record.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event CreateByUserIDChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "CreateDate" property changes.
  ''' </summary>
  ''' <remarks>Date and Time of Record Creation</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event CreateDateChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "ModifyByUserID" property changes.
  ''' </summary>
  ''' <remarks>Party ID that last modified this record.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event ModifyByUserIDChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "ModifyDate" property changes.
  ''' </summary>
  ''' <remarks>The last date/time this record was modified.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event ModifyDateChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "RefreshAfterListAction" property changes.
  ''' </summary>
  ''' <remarks>REQUIREDBYQUERYPRESERVETOOL: Flag to indicate whether or not to refresh the case list after an action has been applied.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""RefreshAfterListAction"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event RefreshAfterListActionChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "DelayPrintingUntilAfterPost" property changes.
  ''' </summary>
  ''' <remarks>REQUIREDBYQUERYPRESERVETOOL: Flag to indicate to delay printing this report until after the transaction is posted.  This applies only to forms printed in the cashier screen.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""DelayPrintingUntilAfterPost"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event DelayPrintingUntilAfterPostChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "PurgeSequenceID" property changes.
  ''' </summary>
  ''' <remarks>Identifier of the tblSequenceNumber record used to set the PurgeDispositionNumber of a purge record</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""PurgeSequenceID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event PurgeSequenceIDChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "PurgeDispositionFormat" property changes.
  ''' </summary>
  ''' <remarks>The format for the disposition number of a purge record.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""PurgeDispositionFormat"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event PurgeDispositionFormatChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "PurgeStorageContainerID" property changes.
  ''' </summary>
  ''' <remarks>Identifier of storage container record used to assign case file locations when finalizing purges.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""PurgeStorageContainerID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event PurgeStorageContainerIDChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "AppendToImage" property changes.
  ''' </summary>
  ''' <remarks>Comma delimited list of docket codes to append to a generated document in the order of the docket codes listed</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""AppendToImage"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event AppendToImageChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "DocumentTemplateID" property changes.
  ''' </summary>
  ''' <remarks>Associated DocumentTemplate, used for DocumentTemplate forms on the client</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""DocumentTemplateID"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event DocumentTemplateIDChanged As EventHandler
  ''' <summary>
  ''' Event fired when the value in the "SSRSReport" property changes.
  ''' </summary>
  ''' <remarks>Flag to indicate whether or not this query is a SSRS report.</remarks>
  <System.ComponentModel.Description("Event fired when the value in the ""SSRSReport"" property changes."), System.ComponentModel.Category("Field Change Events")> _
  Public Event SSRSReportChanged As EventHandler
#End Region

#Region " Public Properties "
  ''' <summary>
  ''' Primary Key Identity value for tblQuery
  ''' </summary>
  <System.ComponentModel.Description("Primary Key ID For tblQuery"), System.ComponentModel.Category("Database Fields"), DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID For tblQuery", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="QueryID")> _
  Public Overridable Property QueryID() As Integer
    Get
      Return Me._QueryID
    End Get
    Set(ByVal Value As Integer)
      ' An equal value returns early, so setting the same key again calls neither ValueChanged
      ' nor the event.
      If Me._QueryID <> Value Then
        ' ValueChanged receives the old value before the field is overwritten. Swapping this
        ' line with the assignment would pass the new value as both old and new.
        ValueChanged("QueryID", _QueryID, Value)
        Me._QueryID = Value
        ' With _bSuppressDirty set, ValueChanged still runs and the field still changes; only
        ' the event is withheld.
        If Not Me._bSuppressDirty Then RaiseEvent QueryIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' User or system defined code to identify the query.
  ''' </summary>
  <System.ComponentModel.Description("User or system defined code to identify the query."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="User or system defined code to identify the query.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="QueryKey")> _
  Public Overridable Property QueryKey() As String
    Get
      Return Me._QueryKey
    End Get
    Set(ByVal Value As String)
      ' Rules for every trimmed string setter in this class. The comparison uses the untrimmed
      ' Value, so setting "ABC " when "ABC" is stored counts as a change: it calls ValueChanged
      ' with "ABC ", stores "ABC" again and raises the event. Under VB string comparison Nothing
      ' equals an empty string, so Nothing is ignored while the field is empty. Once the field
      ' holds text, a Nothing value reaches Value.Length and throws NullReferenceException.
      If Me._QueryKey <> Value Then
        ' The limit is checked before trimming. A value of 48 characters plus 3 trailing spaces
        ' is 51 long and throws, even though 48 characters would be stored. The throw comes
        ' before ValueChanged, so the field keeps its old value and no event is raised.
        If Value.Length > 50 Then
          Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("QueryKey", _QueryKey, Value)
        ' Trim removes leading and trailing white space. The stored value can therefore be
        ' shorter than the value ValueChanged received; "  X1 " is passed as given and stored as
        ' "X1".
        Me._QueryKey = value.Trim
        If Not Me._bSuppressDirty Then RaiseEvent QueryKeyChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' The Short descriptive display name for the Query.
  ''' </summary>
  <System.ComponentModel.Description("The Short descriptive display name for the Query."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The Short descriptive display name for the Query.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Description")> _
  Public Overridable Property Description() As String
    Get
      Return Me._Description
    End Get
    Set(ByVal Value As String)
      ' Same rules as QueryKey with a limit of 255: 255 characters pass and 256 throw, both
      ' counted before trimming.
      If Me._Description <> Value Then
        If Value.Length > 255 Then
          Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("Description", _Description, Value)
        Me._Description = value.Trim
        If Not Me._bSuppressDirty Then RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' The description for toolbar items for those items that are created dynamically. This includes Admin, Reports, and Queries (Although the queries doesnt actually show up anywhere, the other two are actually derived from the query table.
  ''' </summary>
  <System.ComponentModel.Description("The description for toolbar items for those items that are created dynamically. This includes Admin, Reports, and Queries (Although the queries doesnt actually show up anywhere, the other two are actually derived from the query table."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The description for toolbar items for those items that are created dynamically. This includes Admin, Reports, and Queries (Although the queries doesnt actually show up anywhere, the other two are actually derived from the query table.", MaxLength:=1000, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LongDescription")> _
  Public Overridable Property LongDescription() As String
    Get
      Return Me._LongDescription
    End Get
    Set(ByVal Value As String)
      ' Same rules with a limit of 1000, counted on the untrimmed value.
      If Me._LongDescription <> Value Then
        If Value.Length > 1000 Then
          Throw New ElvaRo.MaxLengthExceededException(Value, 1000, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("LongDescription", _LongDescription, Value)
        Me._LongDescription = value.Trim
        If Not Me._bSuppressDirty Then RaiseEvent LongDescriptionChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' The type or context of the query.  Valid query types:  Admin, Report, Subreport, Search.  Other types may be defined as the court project is developed.
  ''' </summary>
  <System.ComponentModel.Description("The type or context of the query.  Valid query types:  Admin, Report, Subreport, Search.  Other types may be defined as the court project is developed."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The type or context of the query.  Valid query types:  Admin, Report, Subreport, Search.  Other types may be defined as the court project is developed.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="QueryType")> _
  Public Overridable Property QueryType() As String
    Get
      Return Me._QueryType
    End Get
    Set(ByVal Value As String)
      ' Same rules with a limit of 50. Because the value is trimmed, " Report" is stored as
      ' "Report"; the setter does not check the text against any list of types.
      If Me._QueryType <> Value Then
        If Value.Length > 50 Then
          Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("QueryType", _QueryType, Value)
        Me._QueryType = value.Trim
        If Not Me._bSuppressDirty Then RaiseEvent QueryTypeChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' The actual SQL query to be run against the database.
  ''' </summary>
  <System.ComponentModel.Description("The actual SQL query to be run against the database."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The actual SQL query to be run against the database.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="QueryText")> _
  Public Overridable Property QueryText() As String
    Get
      Return Me._QueryText
    End Get
    Set(ByVal Value As String)
      ' The column attribute gives MaxLength -1, and no length check is made here, so text of
      ' any length is accepted. A Nothing value passes this comparison only while the field
      ' holds text, and then Value.Trim throws NullReferenceException.
      If Me._QueryText <> Value Then
        ValueChanged("QueryText", _QueryText, Value)
        ' Only the leading and trailing white space of the SQL text is trimmed; line breaks and
        ' spacing inside the statement stay as given.
        Me._QueryText = value.Trim
        If Not Me._bSuppressDirty Then RaiseEvent QueryTextChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Subcategories of queries within the query type.  These may be used to group like reports, admin queries, or searches.
  ''' </summary>
  <System.ComponentModel.Description("Subcategories of queries within the query type.  These may be used to group like reports, admin queries, or searches."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Subcategories of queries within the query type.  These may be used to group like reports, admin queries, or searches.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="QueryGroup")> _
  Public Overridable Property QueryGroup() As String
    Get
      Return Me._QueryGroup
    End Get
    Set(ByVal Value As String)
      ' Same rules with a limit of 50, counted before trimming.
      If Me._QueryGroup <> Value Then
        If Value.Length > 50 Then
          Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("QueryGroup", _QueryGroup, Value)
        Me._QueryGroup = value.Trim
        If Not Me._bSuppressDirty Then RaiseEvent QueryGroupChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Used for Filter control on admins, Special Markers for queries, should be a CSV list of Key/Value pairs in the format of key1=value1,key2=value2
  ''' </summary>
  <System.ComponentModel.Description("Used for Filter control on admins, Special Markers for queries, should be a CSV list of Key/Value pairs in the format of key1=value1,key2=value2"), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Used for Filter control on admins, Special Markers for queries, should be a CSV list of Key/Value pairs in the format of key1=value1,key2=value2", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProgramControl")> _
  Public Overridable Property ProgramControl() As String
    Get
      Return Me._ProgramControl
    End Get
    Set(ByVal Value As String)
      ' Same rules with a limit of 255. The key1=value1 format is not checked here; any text
      ' within the limit is stored.
      If Me._ProgramControl <> Value Then
        If Value.Length > 255 Then
          Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("ProgramControl", _ProgramControl, Value)
        Me._ProgramControl = value.Trim
        If Not Me._bSuppressDirty Then RaiseEvent ProgramControlChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Right Name Associated with Viewing/Updating this Query, Leave Blank for all access
  ''' </summary>
  <System.ComponentModel.Description("Right Name Associated with Viewing/Updating this Query, Leave Blank for all access"), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Right Name Associated with Viewing/Updating this Query, Leave Blank for all access", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AccessRightName")> _
  Public Overridable Property AccessRightName() As String
    Get
      Return Me._AccessRightName
    End Get
    Set(ByVal Value As String)
      ' Same rules with a limit of 50. A value made only of spaces is stored as an empty string.
      If Me._AccessRightName <> Value Then
        If Value.Length > 50 Then
          Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("AccessRightName", _AccessRightName, Value)
        Me._AccessRightName = value.Trim
        If Not Me._bSuppressDirty Then RaiseEvent AccessRightNameChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' A value here indicates that 1) this is a dishboard query 2) the rightname to examine to determine if a user should see this query.  Please remeber to enter values in the DashBoardDefault field for any query fields for this query if a value is entered here.
  ''' </summary>
  <System.ComponentModel.Description("A value here indicates that 1) this is a dishboard query 2) the rightname to examine to determine if a user should see this query.  Please remeber to enter values in the DashBoardDefault field for any query fields for this query if a value is entered here."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="A value here indicates that 1) this is a dishboard query 2) the rightname to examine to determine if a user should see this query.  Please remeber to enter values in the DashBoardDefault field for any query fields for this query if a value is entered here.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DashboardRightName")> _
  Public Overridable Property DashboardRightName() As String
    Get
      Return Me._DashboardRightName
    End Get
    Set(ByVal Value As String)
      ' Same rules with a limit of 50; white-space-only input is stored as an empty string.
      If Me._DashboardRightName <> Value Then
        If Value.Length > 50 Then
          Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("DashboardRightName", _DashboardRightName, Value)
        Me._DashboardRightName = value.Trim
        If Not Me._bSuppressDirty Then RaiseEvent DashboardRightNameChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Default Printer name to send this report or form query.  (Please verify this description)
  ''' </summary>
  <System.ComponentModel.Description("Default Printer name to send this report or form query.  (Please verify this description)"), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Default Printer name to send this report or form query.  (Please verify this description)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Printer")> _
  Public Overridable Property Printer() As String
    Get
      Return Me._Printer
    End Get
    Set(ByVal Value As String)
      ' Same rules with a limit of 50, counted before trimming.
      If Me._Printer <> Value Then
        If Value.Length > 50 Then
          Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("Printer", _Printer, Value)
        Me._Printer = value.Trim
        If Not Me._bSuppressDirty Then RaiseEvent PrinterChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' If this querytype is used to populate a menu, then you can hide a particular query from showing on a menu or selection by setting this to true.
  ''' </summary>
  <System.ComponentModel.Description("If this querytype is used to populate a menu, then you can hide a particular query from showing on a menu or selection by setting this to true."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="If this querytype is used to populate a menu, then you can hide a particular query from showing on a menu or selection by setting this to true.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="HideOnMainMenu")> _
  Public Overridable Property HideOnMainMenu() As Boolean
    Get
      Return Me._HideOnMainMenu
    End Get
    Set(ByVal Value As Boolean)
      ' Boolean setters trim nothing and check no length; they only compare, call ValueChanged,
      ' assign and raise the event.
      If Me._HideOnMainMenu <> Value Then
        ValueChanged("HideOnMainMenu", _HideOnMainMenu, Value)
        Me._HideOnMainMenu = Value
        If Not Me._bSuppressDirty Then RaiseEvent HideOnMainMenuChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Whether or not this query (report) should be finalized upon attaining all the necessary data (TRUE) OR put this query in a queue to be manually finalized(FALSE).
  ''' </summary>
  <System.ComponentModel.Description("Whether or not this query (report) should be finalized upon attaining all the necessary data (TRUE) OR put this query in a queue to be manually finalized(FALSE)."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Whether or not this query (report) should be finalized upon attaining all the necessary data (TRUE) OR put this query in a queue to be manually finalized(FALSE).", MaxLength:=1, DefaultValue:="((1))", NativeType:="bit", OBTS:=False, ColumnName:="AutoFinalize")> _
  Public Overridable Property AutoFinalize() As Boolean
    Get
      Return Me._AutoFinalize
    End Get
    Set(ByVal Value As Boolean)
      ' A new in-memory item starts with False. The ((1)) in the attribute is the column's own
      ' default and is not applied by this setter or by the field initialiser.
      If Me._AutoFinalize <> Value Then
        ValueChanged("AutoFinalize", _AutoFinalize, Value)
        Me._AutoFinalize = Value
        If Not Me._bSuppressDirty Then RaiseEvent AutoFinalizeChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' If set, then a case docket with specified DocketCodeID will be created automatically when the form/report is printed from within a case.
  ''' </summary>
  <System.ComponentModel.Description("If set, then a case docket with specified DocketCodeID will be created automatically when the form/report is printed from within a case."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="If set, then a case docket with specified DocketCodeID will be created automatically when the form/report is printed from within a case.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DocketCodeID")> _
  Public Overridable Property DocketCodeID() As Integer
    Get
      Return Me._DocketCodeID
    End Get
    Set(ByVal Value As Integer)
      ' Zero is the field default and the column default. The setter does not check that the
      ' value is positive or that the docket code exists.
      If Me._DocketCodeID <> Value Then
        ValueChanged("DocketCodeID", _DocketCodeID, Value)
        Me._DocketCodeID = Value
        If Not Me._bSuppressDirty Then RaiseEvent DocketCodeIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' If DocketCodeID > 0 and AutoDocketImage = True, then when the form is printed the image will be automatically written to the auto-docket record that was added.
  ''' </summary>
  <System.ComponentModel.Description("If DocketCodeID > 0 and AutoDocketImage = True, then when the form is printed the image will be automatically written to the auto-docket record that was added."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="If DocketCodeID > 0 and AutoDocketImage = True, then when the form is printed the image will be automatically written to the auto-docket record that was added.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AutoDocketImage")> _
  Public Overridable Property AutoDocketImage() As Boolean
    Get
      Return Me._AutoDocketImage
    End Get
    Set(ByVal Value As Boolean)
      ' This flag is stored independently; the setter does not look at DocketCodeID.
      If Me._AutoDocketImage <> Value Then
        ValueChanged("AutoDocketImage", _AutoDocketImage, Value)
        Me._AutoDocketImage = Value
        If Not Me._bSuppressDirty Then RaiseEvent AutoDocketImageChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' REQUIREDBYQUERYPRESERVETOOL:  Flag to indicate whether to use frmSearchGrid (True) or frmSearch (False) when querying the user for queryfield values.
  ''' </summary>
  <System.ComponentModel.Description("Flag to indicate whether to use frmSearchGrid (True) or frmSearch (False) when querying the user for queryfield values."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether to use frmSearchGrid (True) or frmSearch (False) when querying the user for queryfield values.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="UseSearchGrid")> _
  Public Overridable Property UseSearchGrid() As Boolean
    Get
      Return Me._UseSearchGrid
    End Get
    Set(ByVal Value As Boolean)
      If Me._UseSearchGrid <> Value Then
        ValueChanged("UseSearchGrid", _UseSearchGrid, Value)
        Me._UseSearchGrid = Value
        If Not Me._bSuppressDirty Then RaiseEvent UseSearchGridChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' The special use code from tblLookup (LookupGroup = 'QuerySpecialUseCodes') to indicate what special uses (if any) this query has. 
  ''' </summary>
  <System.ComponentModel.Description("The special use code from tblLookup (LookupGroup = 'QuerySpecialUseCodes') to indicate what special uses (if any) this query has. "), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="The special use code from tblLookup (LookupGroup = 'QuerySpecialUseCodes') to indicate what special uses (if any) this query has. ", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="SpecialUseCode")> _
  Public Overridable Property SpecialUseCode() As Int16
    Get
      Return Me._SpecialUseCode
    End Get
    Set(ByVal Value As Int16)
      ' Int16 holds -32768 to 32767, matching the smallint column. A caller with an Integer must
      ' convert first, and CShort(40000) raises OverflowException before this setter runs. No
      ' check is made against the QuerySpecialUseCodes lookup, so any Int16 is stored.
      If Me._SpecialUseCode <> Value Then
        ValueChanged("SpecialUseCode", _SpecialUseCode, Value)
        Me._SpecialUseCode = Value
        If Not Me._bSuppressDirty Then RaiseEvent SpecialUseCodeChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' True/False if the query is a Word Document
  ''' </summary>
  <System.ComponentModel.Description("True/False if the query is a Word Document"), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="True/False if the query is a Word Document", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="WordForm")> _
  Public Overridable Property WordForm() As Boolean
    Get
      Return Me._WordForm
    End Get
    Set(ByVal Value As Boolean)
      If Me._WordForm <> Value Then
        ValueChanged("WordForm", _WordForm, Value)
        Me._WordForm = Value
        If Not Me._bSuppressDirty Then RaiseEvent WordFormChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' If true then the document will not be protected for core changes
  ''' </summary>
  <System.ComponentModel.Description("If true then the document will not be protected for core changes"), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="If true then the document will not be protected for core changes", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="WordAllowEditing")> _
  Public Overridable Property WordAllowEditing() As Boolean
    Get
      Return Me._WordAllowEditing
    End Get
    Set(ByVal Value As Boolean)
      If Me._WordAllowEditing <> Value Then
        ValueChanged("WordAllowEditing", _WordAllowEditing, Value)
        Me._WordAllowEditing = Value
        If Not Me._bSuppressDirty Then RaiseEvent WordAllowEditingChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Required by Query Preserve Tool:  If True, then this will ADD a new record into tblQuery EVEN IF there is a 100% match.
  ''' </summary>
  <System.ComponentModel.Description("Required by Query Preserve Tool:  If True, then this will ADD a new record into tblQuery EVEN IF there is a 100% match."), System.ComponentModel.Category("Database Fields"), DBColumn(False, DbType.Boolean, PrimaryKey:=False, Description:="Required by Query Preserve Tool:  If True, then this will ADD a new record into tblQuery EVEN IF there is a 100% match.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AddAsNew")> _
  Public Overridable Property AddAsNew() As Boolean
    Get
      Return Me._AddAsNew
    End Get
    Set(ByVal Value As Boolean)
      ' Nothing here stops AddAsNew and UpdateQry from both being True at once; each setter
      ' checks only its own field.
      If Me._AddAsNew <> Value Then
        ValueChanged("AddAsNew", _AddAsNew, Value)
        Me._AddAsNew = Value
        If Not Me._bSuppressDirty Then RaiseEvent AddAsNewChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Required by Query Preserve Tool:  If True, then this will UPDATE the existing query ID matching this ID.
  ''' </summary>
  <System.ComponentModel.Description("Required by Query Preserve Tool:  If True, then this will UPDATE the existing query ID matching this ID."), System.ComponentModel.Category("Database Fields"), DBColumn(False, DbType.Boolean, PrimaryKey:=False, Description:="Required by Query Preserve Tool:  If True, then this will UPDATE the existing query ID matching this ID.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="UpdateQry")> _
  Public Overridable Property UpdateQry() As Boolean
    Get
      Return Me._UpdateQry
    End Get
    Set(ByVal Value As Boolean)
      ' Stored independently of AddAsNew, with no cross-check.
      If Me._UpdateQry <> Value Then
        ValueChanged("UpdateQry", _UpdateQry, Value)
        Me._UpdateQry = Value
        If Not Me._bSuppressDirty Then RaiseEvent UpdateQryChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Flag to indicate whether or not this report should be available in In-Court processing.
  ''' </summary>
  <System.ComponentModel.Description("Flag to indicate whether or not this report should be available in In-Court processing."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not this report should be available in In-Court processing.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ICPReport")> _
  Public Overridable Property ICPReport() As Boolean
    Get
      Return Me._ICPReport
    End Get
    Set(ByVal Value As Boolean)
      If Me._ICPReport <> Value Then
        ValueChanged("ICPReport", _ICPReport, Value)
        Me._ICPReport = Value
        If Not Me._bSuppressDirty Then RaiseEvent ICPReportChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Enumeration describing how the user wants to view the report.(0 = Display to User (modal); 1 = Display To User (MDI); 2 = Do Not Display)(tblLookup.LookupGroup = 'ReportDisplayType')
  ''' </summary>
  <System.ComponentModel.Description("Enumeration describing how the user wants to view the report.(0 = Display to User (modal); 1 = Display To User (MDI); 2 = Do Not Display)(tblLookup.LookupGroup = 'ReportDisplayType')"), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Enumeration describing how the user wants to view the report.(0 = Display to User (modal); 1 = Display To User (MDI); 2 = Do Not Display)(tblLookup.LookupGroup = 'ReportDisplayType')", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DisplayType")> _
  Public Overridable Property DisplayType() As Integer
    Get
      Return Me._DisplayType
    End Get
    Set(ByVal Value As Integer)
      ' No range check is made: any Integer is stored, including values outside 0 to 2 and
      ' negatives.
      If Me._DisplayType <> Value Then
        ValueChanged("DisplayType", _DisplayType, Value)
        Me._DisplayType = Value
        If Not Me._bSuppressDirty Then RaiseEvent DisplayTypeChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Enumeration describing what actions should be taken with this report when it is finalized.(0 = AutoDocketAndPrint; 1 = Autodocket Only; 2 = Print Only; 3 = None.(tblLookup.LookupGroup = 'ReportFinalizeType')
  ''' </summary>
  <System.ComponentModel.Description("Enumeration describing what actions should be taken with this report when it is finalized.(0 = AutoDocketAndPrint; 1 = Autodocket Only; 2 = Print Only; 3 = None.(tblLookup.LookupGroup = 'ReportFinalizeType')"), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Enumeration describing what actions should be taken with this report when it is finalized.(0 = AutoDocketAndPrint; 1 = Autodocket Only; 2 = Print Only; 3 = None.(tblLookup.LookupGroup = 'ReportFinalizeType')", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FinalizeType")> _
  Public Overridable Property FinalizeType() As Integer
    Get
      Return Me._FinalizeType
    End Get
    Set(ByVal Value As Integer)
      ' No range check is made: any Integer is stored, including values outside 0 to 3.
      If Me._FinalizeType <> Value Then
        ValueChanged("FinalizeType", _FinalizeType, Value)
        Me._FinalizeType = Value
        If Not Me._bSuppressDirty Then RaiseEvent FinalizeTypeChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Indicates if a table should be truncated when importing a list.
  ''' </summary>
  <System.ComponentModel.Description("Indicates if a table should be truncated when importing a list."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if a table should be truncated when importing a list.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="TruncateOnImport")> _
  Public Overridable Property TruncateOnImport() As Boolean
    Get
      Return Me._TruncateOnImport
    End Get
    Set(ByVal Value As Boolean)
      If Me._TruncateOnImport <> Value Then
        ValueChanged("TruncateOnImport", _TruncateOnImport, Value)
        Me._TruncateOnImport = Value
        If Not Me._bSuppressDirty Then RaiseEvent TruncateOnImportChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Indicates if a case list should be run following an import, and if so, the QueryID of the case list that should be run.
  ''' </summary>
  <System.ComponentModel.Description("Indicates if a case list should be run following an import, and if so, the QueryID of the case list that should be run."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Indicates if a case list should be run following an import, and if so, the QueryID of the case list that should be run.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="RunCaseListID")> _
  Public Overridable Property RunCaseListID() As Integer
    Get
      Return Me._RunCaseListID
    End Get
    Set(ByVal Value As Integer)
      ' Zero is the default. The value is not checked against an existing query, and it may even
      ' equal this query's own ID.
      If Me._RunCaseListID <> Value Then
        ValueChanged("RunCaseListID", _RunCaseListID, Value)
        Me._RunCaseListID = Value
        If Not Me._bSuppressDirty Then RaiseEvent RunCaseListIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' For a CaseList, default directory to export case list results to.  For an ImportList, default directory to import from.
  ''' </summary>
  <System.ComponentModel.Description("For a CaseList, default directory to export case list results to.  For an ImportList, default directory to import from."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="For a CaseList, default directory to export case list results to.  For an ImportList, default directory to import from.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DefaultDirectory")> _
  Public Overridable Property DefaultDirectory() As String
    Get
      Return Me._DefaultDirectory
    End Get
    Set(ByVal Value As String)
      ' Same rules with a limit of 255. The text is not checked as a path.
      If Me._DefaultDirectory <> Value Then
        If Value.Length > 255 Then
          Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("DefaultDirectory", _DefaultDirectory, Value)
        Me._DefaultDirectory = value.Trim
        If Not Me._bSuppressDirty Then RaiseEvent DefaultDirectoryChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' For a CaseList, default file extension to use when exporting case list results.  For an ImportList, default file extension to import.
  ''' </summary>
  <System.ComponentModel.Description("For a CaseList, default file extension to use when exporting case list results.  For an ImportList, default file extension to import."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="For a CaseList, default file extension to use when exporting case list results.  For an ImportList, default file extension to import.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DefaultExtension")> _
  Public Overridable Property DefaultExtension() As String
    Get
      Return Me._DefaultExtension
    End Get
    Set(ByVal Value As String)
      ' Same rules with a limit of 50; a leading dot is kept, since only white space is trimmed.
      If Me._DefaultExtension <> Value Then
        If Value.Length > 50 Then
          Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("DefaultExtension", _DefaultExtension, Value)
        Me._DefaultExtension = value.Trim
        If Not Me._bSuppressDirty Then RaiseEvent DefaultExtensionChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' For a CaseList, default filter to use when exporting case list results.  For an ImportList, default filter to use when importing a file.
  ''' </summary>
  <System.ComponentModel.Description("For a CaseList, default filter to use when exporting case list results.  For an ImportList, default filter to use when importing a file."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="For a CaseList, default filter to use when exporting case list results.  For an ImportList, default filter to use when importing a file.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DefaultFilter")> _
  Public Overridable Property DefaultFilter() As String
    Get
      Return Me._DefaultFilter
    End Get
    Set(ByVal Value As String)
      ' Same rules with a limit of 100: 100 characters pass and 101 throw.
      If Me._DefaultFilter <> Value Then
        If Value.Length > 100 Then
          Throw New ElvaRo.MaxLengthExceededException(Value, 100, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("DefaultFilter", _DefaultFilter, Value)
        Me._DefaultFilter = value.Trim
        If Not Me._bSuppressDirty Then RaiseEvent DefaultFilterChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' For a CaseList, default delimiter to use when exporting the case list results.  For an ImportList, column delimiter used in the file.
  ''' </summary>
  <System.ComponentModel.Description("For a CaseList, default delimiter to use when exporting the case list results.  For an ImportList, column delimiter used in the file."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="For a CaseList, default delimiter to use when exporting the case list results.  For an ImportList, column delimiter used in the file.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DefaultDelimiter")> _
  Public Overridable Property DefaultDelimiter() As String
    Get
      Return Me._DefaultDelimiter
    End Get
    Set(ByVal Value As String)
      ' Trim removes tabs and spaces as well. A delimiter made only of white space, such as
      ' vbTab or " ", is stored as an empty string after passing the 50-character check.
      If Me._DefaultDelimiter <> Value Then
        ' The limit counts untrimmed characters, so 50 passes and 51 throws even when most of
        ' them are spaces.
        If Value.Length > 50 Then
          Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("DefaultDelimiter", _DefaultDelimiter, Value)
        Me._DefaultDelimiter = value.Trim
        If Not Me._bSuppressDirty Then RaiseEvent DefaultDelimiterChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Default text qualifier to use when exporting results from a Case List.
  ''' </summary>
  <System.ComponentModel.Description("Default text qualifier to use when exporting results from a Case List."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Default text qualifier to use when exporting results from a Case List.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DefaultTextQualifier")> _
  Public Overridable Property DefaultTextQualifier() As String
    Get
      Return Me._DefaultTextQualifier
    End Get
    Set(ByVal Value As String)
      ' Same rules with a limit of 50. A qualifier made only of white space is stored as an
      ' empty string.
      If Me._DefaultTextQualifier <> Value Then
        If Value.Length > 50 Then
          Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("DefaultTextQualifier", _DefaultTextQualifier, Value)
        Me._DefaultTextQualifier = value.Trim
        If Not Me._bSuppressDirty Then RaiseEvent DefaultTextQualifierChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' When importing a file, if this field is populated the file imported will be moved to this location following the import.
  ''' </summary>
  <System.ComponentModel.Description("When importing a file, if this field is populated the file imported will be moved to this location following the import."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="When importing a file, if this field is populated the file imported will be moved to this location following the import.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DefaultProcessedDirectory")> _
  Public Overridable Property DefaultProcessedDirectory() As String
    Get
      Return Me._DefaultProcessedDirectory
    End Get
    Set(ByVal Value As String)
      ' Same rules with a limit of 255. The text is not checked as a path.
      If Me._DefaultProcessedDirectory <> Value Then
        If Value.Length > 255 Then
          Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("DefaultProcessedDirectory", _DefaultProcessedDirectory, Value)
        Me._DefaultProcessedDirectory = value.Trim
        If Not Me._bSuppressDirty Then RaiseEvent DefaultProcessedDirectoryChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Indicates the number of rows to skip when importing a file.
  ''' </summary>
  <System.ComponentModel.Description("Indicates the number of rows to skip when importing a file."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Indicates the number of rows to skip when importing a file.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="SkipRowCount")> _
  Public Overridable Property SkipRowCount() As Integer
    Get
      Return Me._SkipRowCount
    End Get
    Set(ByVal Value As Integer)
      ' No range check is made, so a negative count is stored as given.
      If Me._SkipRowCount <> Value Then
        ValueChanged("SkipRowCount", _SkipRowCount, Value)
        Me._SkipRowCount = Value
        If Not Me._bSuppressDirty Then RaiseEvent SkipRowCountChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Order in which to display for incourt.
  ''' </summary>
  <System.ComponentModel.Description("Order in which to display for incourt."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Order in which to display for incourt.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DisplayOrder")> _
  Public Overridable Property DisplayOrder() As Integer
    Get
      Return Me._DisplayOrder
    End Get
    Set(ByVal Value As Integer)
      ' Any Integer is accepted, negatives included, and duplicates across queries are not
      ' checked here.
      If Me._DisplayOrder <> Value Then
        ValueChanged("DisplayOrder", _DisplayOrder, Value)
        Me._DisplayOrder = Value
        If Not Me._bSuppressDirty Then RaiseEvent DisplayOrderChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' REQUIREDBYQUERYPRESERVETOOL: Determines whether query is shown on print menu on the web
  ''' </summary>
  <System.ComponentModel.Description("Determines whether query is shown on print menu on the web"), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Determines whether query is shown on print menu on the web", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ShowOnWeb")> _
  Public Overridable Property ShowOnWeb() As Boolean
    Get
      Return Me._ShowOnWeb
    End Get
    Set(ByVal Value As Boolean)
      If Me._ShowOnWeb <> Value Then
        ValueChanged("ShowOnWeb", _ShowOnWeb, Value)
        Me._ShowOnWeb = Value
        If Not Me._bSuppressDirty Then RaiseEvent ShowOnWebChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Specifies columns to export and order of columns to export for CaseList and ExportList queries.  If this field is blank, then all columns in a case list will be written out to the export file in the column order present in the case list.
  ''' </summary>
  <System.ComponentModel.Description("Specifies columns to export and order of columns to export for CaseList and ExportList queries.  If this field is blank, then all columns in a case list will be written out to the export file in the column order present in the case list."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Specifies columns to export and order of columns to export for CaseList and ExportList queries.  If this field is blank, then all columns in a case list will be written out to the export file in the column order present in the case list.", MaxLength:=1000, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ExportFieldNames")> _
  Public Overridable Property ExportFieldNames() As String
    Get
      Return Me._ExportFieldNames
    End Get
    Set(ByVal Value As String)
      ' Same rules with a limit of 1000. An all-space value is stored as an empty string.
      If Me._ExportFieldNames <> Value Then
        If Value.Length > 1000 Then
          Throw New ElvaRo.MaxLengthExceededException(Value, 1000, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("ExportFieldNames", _ExportFieldNames, Value)
        Me._ExportFieldNames = value.Trim
        If Not Me._bSuppressDirty Then RaiseEvent ExportFieldNamesChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Party ID that created this record.
  ''' </summary>
  <System.ComponentModel.Description("Party ID that created this record."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
  Public Overridable Property CreateByUserID() As Integer
    Get
      Return Me._CreateByUserID
    End Get
    Set(ByVal Value As Integer)
      ' Any Integer is stored; zero matches both the field default and the column default.
      If Me._CreateByUserID <> Value Then
        ValueChanged("CreateByUserID", _CreateByUserID, Value)
        Me._CreateByUserID = Value
        If Not Me._bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Date and Time of Record Creation
  ''' </summary>
  <System.ComponentModel.Description("Date and Time of Record Creation"), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date and Time of Record Creation", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
  Public Overridable Property CreateDate() As DateTime
    Get
      Return Me._CreateDate
    End Get
    Set(ByVal Value As DateTime)
      ' DateTime equality is exact to the tick, so a value differing only in milliseconds counts
      ' as a change. A new item starts at DateTime.MinValue, because the field is initialised to
      ' Nothing. The getdate() default in the attribute is not applied by this class.
      If Me._CreateDate <> Value Then
        ValueChanged("CreateDate", _CreateDate, Value)
        Me._CreateDate = Value
        If Not Me._bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Party ID that last modified this record.
  ''' </summary>
  <System.ComponentModel.Description("Party ID that last modified this record."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
  Public Overridable Property ModifyByUserID() As Integer
    Get
      Return Me._ModifyByUserID
    End Get
    Set(ByVal Value As Integer)
      ' Any Integer is stored; zero matches both the field default and the column default.
      If Me._ModifyByUserID <> Value Then
        ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
        Me._ModifyByUserID = Value
        If Not Me._bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' The last date/time this record was modified.
  ''' </summary>
  <System.ComponentModel.Description("The last date/time this record was modified."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
  Public Overridable Property ModifyDate() As DateTime
    Get
      Return Me._ModifyDate
    End Get
    Set(ByVal Value As DateTime)
      ' Same exact-tick comparison as CreateDate. The field starts at DateTime.MinValue on a new
      ' item, and the attribute lists no default for this column.
      If Me._ModifyDate <> Value Then
        ValueChanged("ModifyDate", _ModifyDate, Value)
        Me._ModifyDate = Value
        If Not Me._bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' REQUIREDBYQUERYPRESERVETOOL: Flag to indicate whether or not to refresh the case list after an action has been applied.
  ''' </summary>
  <System.ComponentModel.Description("Flag to indicate whether or not to refresh the case list after an action has been applied."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not to refresh the case list after an action has been applied.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="RefreshAfterListAction")> _
  Public Overridable Property RefreshAfterListAction() As Boolean
    Get
      Return Me._RefreshAfterListAction
    End Get
    Set(ByVal Value As Boolean)
      If Me._RefreshAfterListAction <> Value Then
        ValueChanged("RefreshAfterListAction", _RefreshAfterListAction, Value)
        Me._RefreshAfterListAction = Value
        If Not Me._bSuppressDirty Then RaiseEvent RefreshAfterListActionChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' REQUIREDBYQUERYPRESERVETOOL: Flag to indicate to delay printing this report until after the transaction is posted.  This applies only to forms printed in the cashier screen.
  ''' </summary>
  <System.ComponentModel.Description("Flag to indicate to delay printing this report until after the transaction is posted.  This applies only to forms printed in the cashier screen."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate to delay printing this report until after the transaction is posted.  This applies only to forms printed in the cashier screen.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DelayPrintingUntilAfterPost")> _
  Public Overridable Property DelayPrintingUntilAfterPost() As Boolean
    Get
      Return Me._DelayPrintingUntilAfterPost
    End Get
    Set(ByVal Value As Boolean)
      If Me._DelayPrintingUntilAfterPost <> Value Then
        ValueChanged("DelayPrintingUntilAfterPost", _DelayPrintingUntilAfterPost, Value)
        Me._DelayPrintingUntilAfterPost = Value
        If Not Me._bSuppressDirty Then RaiseEvent DelayPrintingUntilAfterPostChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Identifier of the tblSequenceNumber record used to set the PurgeDispositionNumber of a purge record
  ''' </summary>
  <System.ComponentModel.Description("Identifier of the tblSequenceNumber record used to set the PurgeDispositionNumber of a purge record"), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Identifier of the tblSequenceNumber record used to set the PurgeDispositionNumber of a purge record", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PurgeSequenceID")> _
  Public Overridable Property PurgeSequenceID() As Integer
    Get
      Return Me._PurgeSequenceID
    End Get
    Set(ByVal Value As Integer)
      ' Any Integer is stored; the setter does not check that the sequence record exists.
      If Me._PurgeSequenceID <> Value Then
        ValueChanged("PurgeSequenceID", _PurgeSequenceID, Value)
        Me._PurgeSequenceID = Value
        If Not Me._bSuppressDirty Then RaiseEvent PurgeSequenceIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' The format for the disposition number of a purge record.
  ''' </summary>
  <System.ComponentModel.Description("The format for the disposition number of a purge record."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The format for the disposition number of a purge record.", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PurgeDispositionFormat")> _
  Public Overridable Property PurgeDispositionFormat() As String
    Get
      Return Me._PurgeDispositionFormat
    End Get
    Set(ByVal Value As String)
      ' Same rules with a limit of 500, counted before trimming.
      If Me._PurgeDispositionFormat <> Value Then
        If Value.Length > 500 Then
          Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("PurgeDispositionFormat", _PurgeDispositionFormat, Value)
        Me._PurgeDispositionFormat = value.Trim
        If Not Me._bSuppressDirty Then RaiseEvent PurgeDispositionFormatChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Identifier of storage container record used to assign case file locations when finalizing purges.
  ''' </summary>
  <System.ComponentModel.Description("Identifier of storage container record used to assign case file locations when finalizing purges."), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Identifier of storage container record used to assign case file locations when finalizing purges.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PurgeStorageContainerID")> _
  Public Overridable Property PurgeStorageContainerID() As Integer
    Get
      Return Me._PurgeStorageContainerID
    End Get
    Set(ByVal Value As Integer)
      ' Any Integer is stored, with no existence check.
      If Me._PurgeStorageContainerID <> Value Then
        ValueChanged("PurgeStorageContainerID", _PurgeStorageContainerID, Value)
        Me._PurgeStorageContainerID = Value
        If Not Me._bSuppressDirty Then RaiseEvent PurgeStorageContainerIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Comma delimited list of docket codes to append to a generated document in the order of the docket codes listed
  ''' </summary>
  <System.ComponentModel.Description("Comma delimited list of docket codes to append to a generated document in the order of the docket codes listed"), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Comma delimited list of docket codes to append to a generated document in the order of the docket codes listed", MaxLength:=1000, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AppendToImage")> _
  Public Overridable Property AppendToImage() As String
    Get
      Return Me._AppendToImage
    End Get
    Set(ByVal Value As String)
      ' Same rules with a limit of 1000. Trim touches only the ends, so spaces after commas
      ' inside the list stay as given.
      If Me._AppendToImage <> Value Then
        If Value.Length > 1000 Then
          Throw New ElvaRo.MaxLengthExceededException(Value, 1000, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
        End If
        ValueChanged("AppendToImage", _AppendToImage, Value)
        Me._AppendToImage = value.Trim
        If Not Me._bSuppressDirty Then RaiseEvent AppendToImageChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Associated DocumentTemplate, used for DocumentTemplate forms on the client
  ''' </summary>
  <System.ComponentModel.Description("Associated DocumentTemplate, used for DocumentTemplate forms on the client"), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Associated DocumentTemplate, used for DocumentTemplate forms on the client", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DocumentTemplateID")> _
  Public Overridable Property DocumentTemplateID() As Integer
    Get
      Return Me._DocumentTemplateID
    End Get
    Set(ByVal Value As Integer)
      ' Any Integer is stored, with no existence check on the template.
      If Me._DocumentTemplateID <> Value Then
        ValueChanged("DocumentTemplateID", _DocumentTemplateID, Value)
        Me._DocumentTemplateID = Value
        If Not Me._bSuppressDirty Then RaiseEvent DocumentTemplateIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Flag to indicate whether or not this query is a SSRS report.
  ''' </summary>
  <System.ComponentModel.Description("Flag to indicate whether or not this query is a SSRS report.d"), System.ComponentModel.Category("Database Fields"), DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not this query is a SSRS report.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="SSRSReport")> _
  Public Overridable Property SSRSReport() As Boolean
    Get
      Return Me._SSRSReport
    End Get
    Set(ByVal Value As Boolean)
      If Me._SSRSReport <> Value Then
        ValueChanged("SSRSReport", _SSRSReport, Value)
        Me._SSRSReport = Value
        If Not Me._bSuppressDirty Then RaiseEvent SSRSReportChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property
#End Region
#End Region

#Region " Child Tables "
  ''' <summary>
  ''' Child Table(s)
  ''' </summary>
  Protected _FKT_CourtTypeQueries As cCourtTypeQueries = Nothing
  ''' <summary>
  ''' Child Table(s)
  ''' </summary>
  Protected _FKT_QueryActions As cQueryActions = Nothing
  ''' <summary>
  ''' Child Table(s)
  ''' </summary>
  Protected _FKT_QueryFields As cQueryFields = Nothing
#End Region

#Region " Child Collection(s) "
  ''' <summary>
  ''' Returns a Collection of rows from dbo.tblQuery (Stores query information to perform searches, run reports, etc.) based on values of QueryID 
  ''' </summary>
  <ForeignKeyTable("tblCourtTypeQuery", "QueryID", "tblQuery", "QueryID", CascadeSave:=True), System.ComponentModel.Description("Returns a Collection of rows from dbo.tblQuery (Stores query information to perform searches, run reports, etc.) based on values of QueryID "), System.ComponentModel.Category("ForeignKeyChildProperty")> _
  Public Overridable ReadOnly Property CourtTypeQueries() As cCourtTypeQueries
    Get
      ' The collection is built once and then cached. If the item had no key on first access,
      ' the empty collection made here is kept. A later change to ID or QueryID does not reload
      ' it, and the field stays set until Dispose clears it. For example, reading
      ' CourtTypeQueries on a new item with ID 0 and then setting QueryID to 42 still returns
      ' the same empty collection.
      If (Me._FKT_CourtTypeQueries Is Nothing) Then
        Me._FKT_CourtTypeQueries = New cCourtTypeQueries(Me._DB_, Me._GlobalClass)
        ' An ID of zero or below means there is no stored row, so no query runs and the
        ' collection stays empty. The guard reads ID while the parameter below reads QueryID.
        ' Both return _QueryID in this class, so an override of one has to keep the two in step.
        If (Me.ID > 0) Then
          ' Only the key goes through a parameter; the column list and table name come from the
          ' child collection itself. WITH (NOLOCK) is a SQL Server table hint that reads without
          ' taking shared locks. The rows loaded here can therefore include changes from
          ' transactions that have not yet committed and may still roll back.
          Dim strSQL As String = "SELECT " & Me._FKT_CourtTypeQueries.GetCSVListofDBFields & " FROM " & Me._FKT_CourtTypeQueries.GetTableName & " WITH (NOLOCK) WHERE " & "QueryID = @QueryID"
          Dim cmdSelect As Common.DbCommand = Me._DB.GetCommand(strSQL)
          cmdSelect.Parameters.Add(Me._DB.Param("@QueryID", Me.QueryID))
          Try
            Me._FKT_CourtTypeQueries.Load(cmdSelect)
          Catch
            Me._FKT_CourtTypeQueries = Nothing
            Throw
          Finally
            ' The command is disposed as soon as Load returns, so it must not be kept or reused
            ' past this point.
            cmdSelect.Dispose()
          End Try
        End If
        ' The parent links and InitChildClass are applied whether or not rows were loaded. A new
        ' item therefore still hands out a collection tied to this query.
        Me._FKT_CourtTypeQueries.ParentItem = Me
        Me._FKT_CourtTypeQueries.ParentQuery = Me
        Me.InitChildClass(Me._FKT_CourtTypeQueries)
      End If
      Return Me._FKT_CourtTypeQueries
    End Get
  End Property

  ''' <summary>
  ''' Returns a Collection of rows from dbo.tblQuery (Stores query information to perform searches, run reports, etc.) based on values of QueryID 
  ''' </summary>
  <ForeignKeyTable("tblQueryAction", "QueryID", "tblQuery", "QueryID", CascadeSave:=True), System.ComponentModel.Description("Returns a Collection of rows from dbo.tblQuery (Stores query information to perform searches, run reports, etc.) based on values of QueryID "), System.ComponentModel.Category("ForeignKeyChildProperty")> _
  Public Overridable ReadOnly Property QueryActions() As cQueryActions
    Get
      ' Same lazy rules as CourtTypeQueries: built once, cached even when empty, and not
      ' reloaded when the key changes later.
      If (Me._FKT_QueryActions Is Nothing) Then
        Me._FKT_QueryActions = New cQueryActions(Me._DB_, Me._GlobalClass)
        ' No query runs for an ID of zero or below. The guard reads ID and the parameter reads
        ' QueryID, both backed by _QueryID here.
        If (Me.ID > 0) Then
          ' WITH (NOLOCK) applies here as well, so action rows from uncommitted transactions can
          ' be loaded.
          Dim strSQL As String = "SELECT " & Me._FKT_QueryActions.GetCSVListofDBFields & " FROM " & Me._FKT_QueryActions.GetTableName & " WITH (NOLOCK) WHERE " & "QueryID = @QueryID"
          Dim cmdSelect As Common.DbCommand = Me._DB.GetCommand(strSQL)
          cmdSelect.Parameters.Add(Me._DB.Param("@QueryID", Me.QueryID))
          Try
            Me._FKT_QueryActions.Load(cmdSelect)
          Catch
            Me._FKT_QueryActions = Nothing
            Throw
          Finally
            cmdSelect.Dispose()
          End Try
        End If
        ' Parent links are set even when nothing was loaded.
        Me._FKT_QueryActions.ParentItem = Me
        Me._FKT_QueryActions.ParentQuery = Me
        Me.InitChildClass(Me._FKT_QueryActions)
      End If
      Return Me._FKT_QueryActions
    End Get
  End Property

  ''' <summary>
  ''' Returns a Collection of rows from dbo.tblQuery (Stores query information to perform searches, run reports, etc.) based on values of QueryID 
  ''' </summary>
  <ForeignKeyTable("tblQueryField", "QueryID", "tblQuery", "QueryID", CascadeSave:=True), System.ComponentModel.Description("Returns a Collection of rows from dbo.tblQuery (Stores query information to perform searches, run reports, etc.) based on values of QueryID "), System.ComponentModel.Category("ForeignKeyChildProperty")> _
  Public Overridable ReadOnly Property QueryFields() As cQueryFields
    Get
      ' Same lazy rules as the other two child collections: the first access decides the
      ' contents until Dispose clears the field.
      If (Me._FKT_QueryFields Is Nothing) Then
        Me._FKT_QueryFields = New cQueryFields(Me._DB_, Me._GlobalClass)
        ' No query runs for an ID of zero or below, so a new item gets an empty field
        ' collection.
        If (Me.ID > 0) Then
          ' WITH (NOLOCK) applies here too; only the key is passed as a parameter.
          Dim strSQL As String = "SELECT " & Me._FKT_QueryFields.GetCSVListofDBFields & " FROM " & Me._FKT_QueryFields.GetTableName & " WITH (NOLOCK) WHERE " & "QueryID = @QueryID"
          Dim cmdSelect As Common.DbCommand = Me._DB.GetCommand(strSQL)
          cmdSelect.Parameters.Add(Me._DB.Param("@QueryID", Me.QueryID))
          Try
            Me._FKT_QueryFields.Load(cmdSelect)
          Catch
            Me._FKT_QueryFields = Nothing
            Throw
          Finally
            cmdSelect.Dispose()
          End Try
        End If
        ' Parent links and InitChildClass are applied on both paths, loaded or empty.
        Me._FKT_QueryFields.ParentItem = Me
        Me._FKT_QueryFields.ParentQuery = Me
        Me.InitChildClass(Me._FKT_QueryFields)
      End If
      Return Me._FKT_QueryFields
    End Get
  End Property

#End Region

#Region " Global Handling "
  ''' <summary>
  ''' Nothing here means "use the shared global". The constructor never stores the shared instance
  ''' itself in this field.
  ''' </summary>
  Protected _GlobalClass As FENRIZA.Court.Business.cGlobal = Nothing
  Public ReadOnly Property GlobalClass() As FENRIZA.Court.Business.cGlobal
    Get
      ' A stored global wins. Otherwise the shared global is returned, which covers the
      ' parameterless constructor, a Nothing or shared argument, and any access after Dispose.
      If (Not Me._GlobalClass Is Nothing) Then
        Return Me._GlobalClass
      Else
        Return CourtDataLayer.GlobalsShared
      End If
    End Get
  End Property
#End Region

#Region " Dispose "
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Base disposal runs first, then the references are dropped. The child collections are only
    ' released here, not disposed. Reading a child property afterwards builds and loads a fresh
    ' collection, because its field is Nothing again.
    MyBase.Dispose(disposing)
    Me._FKT_CourtTypeQueries = Nothing
    Me._FKT_QueryActions = Nothing
    Me._FKT_QueryFields = Nothing
    ' With this reference cleared, GlobalClass returns CourtDataLayer.GlobalsShared from now on.
    Me._GlobalClass = Nothing
  End Sub
#End Region

End Class
