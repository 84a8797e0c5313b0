' Holds one row of tblSentenceTemplate together with four child lists (sentence provisions,
' special sentence provisions, probation conditions and sentence statuses), and a base collection
' that loads those rows from the database and finds them in memory. The row class checks whether
' any sentence field holds a value and turns child codes into lookup descriptions. It also
' disposes the children it owns. The collection is built with a database and a global object,
' loads rows by template name or primary key through a parameterized command, and afterwards
' searches only the rows already loaded. Both classes fall back to shared global state when no
' dedicated global object is kept.
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

#Region "cSentenceTemplate (Single and Collection)"

''' <summary>
''' Row class that adds child lists and helper methods to the generated base; the base supplies the
''' column properties and GlobalClass used below.
''' </summary>
<ComponentModel.Description("(tblSentenceTemplate table has no MS_Description Extended Property) - Individual Row Class for the tblSentenceTemplate Table")> _
Public Class cSentenceTemplate
	Inherits cBaseSentenceTemplate

#Region "Constructors"

	''' <summary>
	''' Create new instance based on pDB database
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
           ' The database and global object are handed to the base, which is where GlobalClass
           ' used by GetNameValueCollection comes from.
           MyBase.New(pDB, pGlobal)
	End Sub

	''' <summary>
	''' Implicitly runs only the base parameterless constructor, so no database or global object is
	''' supplied to the instance.
	''' </summary>
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
	Public Sub New()
		'NOTE, this class used to have _DB_ objects for the class' database for every object, still need it here to deconflict from event only constructor
	End Sub

#End Region

#Region "Properties"
	''' <summary>
	''' List of CaseChargeSentenceProvisions objects for each row in table
	''' </summary>
	Public Property SentenceProvisions As New List(Of cCaseChargeSentenceProvision)			'collection of CaseChargeSentenceProvisions objects
	''' <summary>
	''' List of CaseChargeSpecialSentenceProvisions objects for each row in table
	''' </summary>
	Public Property SpecialSentenceProvisions As New List(Of cCaseChargeSpecialSentenceProvision)			'collection of CaseChargeSpecialSentenceProvisions objects
	''' <summary>
	''' List of CaseChargeProbationConditions objects for each row in table
	''' </summary>
	Public Property CCProbationConditions As New List(Of cCaseChargeProbationCondition)			'collection of CaseChargeProbationConditions objects
	''' <summary>
	''' List of CaseChargeSentenceStatuses objects for each row in table
	''' </summary>
	Public Property SentenceStatuses As New List(Of cCaseChargeSentenceStatus)			'collection of CaseChargeSentenceStatuses objects
#End Region

#Region "common public methods"
       ''' <summary>
       ''' Short-circuits on the first populated field and returns False only when every checked
       ''' field is empty, zero or unset. Strings count when their Length is above zero, numbers
       ''' only when above zero, and flags only when True. For example, a template whose only value
       ''' is FineAmount = 250 returns True at the FineAmount test. The four child lists are not
       ''' consulted, only the row's own properties. Each string property must be non-Nothing here,
       ''' because Length is read on it directly.
       ''' </summary>
       Public Function HasValueSet() As Boolean
           'Core
           If AlternativeCourtSanction = True Then Return True
           If Me.AppearanceTypeCode.Length > 0 Then Return True
           If Me.ChildRestraintSchool = True Then Return True
           If Me.Commitment.Length > 0 Then Return True
           If Me.CommunityControlDays > 0 Then Return True
           If Me.CommunityControlMonths > 0 Then Return True
           If Me.CommunityControlYears > 0 Then Return True
           If Me.CommunityServiceHours > 0 Then Return True
           If Me.ConfinementTypeCode.Length > 0 Then Return True
           If Me.CostOfSupervisionRate > 0 Then Return True
           If Me.CountyOfSupervision > 0 Then Return True
           If Me.CourtActionTaken.Length > 0 Then Return True
           If Me.CourtCostAmount > 0 Then Return True
           ' DateTime.MinValue stands for an unset decision date, so any later date counts as a
           ' value.
           If Me.CourtDecisionDate > DateTime.MinValue Then Return True
           If Me.CourtGeneralOffenseCharacter.Length > 0 Then Return True
           If Me.CourtOffenseActivity.Length > 0 Then Return True
           If Me.CreditTimeServedCode.Length > 0 Then Return True
           If Me.CreditTimeServedDays > 0 Then Return True
           If Me.CreditTimeServedMonths > 0 Then Return True
           If Me.CreditTimeServedYears > 0 Then Return True
           If Me.DLActionCode.Length > 0 Then Return True
           If Me.DLReExam = True Then Return True
           If Me.DLRestrictedCode.Length > 0 Then Return True
           If Me.DrugTraffickingTermDays > 0 Then Return True
           If Me.DrugTraffickingTermMonths > 0 Then Return True
           If Me.DrugTraffickingTermYears > 0 Then Return True
           If Me.FailureTermCreditTimeServed > 0 Then Return True
           If Me.FailureTermDays > 0 Then Return True
           If Me.FineAmount > 0 Then Return True
           If Me.FollowedBy.Length > 0 Then Return True
           If Me.GuidelinesWaived = True Then Return True
           If Me.IDISchool = True Then Return True
           If Me.JudicialWarning = True Then Return True
           If Me.LicenseReceivedByCourt = True Then Return True
           If Me.LicenseRestrictedCode.Length > 0 Then Return True
           If Me.LicenseRestrictedDays > 0 Then Return True
           If Me.LicenseRestrictedMonths > 0 Then Return True
           If Me.LicenseRestrictedYears > 0 Then Return True
           If Me.LicenseSuspendedCode.Length > 0 Then Return True
           If Me.LicenseSuspendedDays > 0 Then Return True
           If Me.LicenseSuspendedMonths > 0 Then Return True
           If Me.LicenseSuspendedYears > 0 Then Return True
           If Me.MinConfinementCode.Length > 0 Then Return True
           If Me.MinConfinementDays > 0 Then Return True
           If Me.MinConfinementMonths > 0 Then Return True
           If Me.MinConfinementYears > 0 Then Return True
           If Me.MaxConfinementCode.Length > 0 Then Return True
           If Me.MaxConfinementDays > 0 Then Return True
           If Me.MaxConfinementMonths > 0 Then Return True
           If Me.MaxConfinementYears > 0 Then Return True
           If Me.ProbationLengthCode.Length > 0 Then Return True
           If Me.ProbationLengthDays > 0 Then Return True
           If Me.ProbationLengthMonths > 0 Then Return True
           If Me.ProbationLengthYears > 0 Then Return True
           If Me.ProbationTypeCode.Length > 0 Then Return True
           If Me.RestitutionAmount > 0 Then Return True
           If Me.SuspendConfinementDays > 0 Then Return True
           If Me.SuspendConfinementMonths > 0 Then Return True
           If Me.SuspendConfinementYears > 0 Then Return True

           'Sentence Provisions
           If Me.SentenceProvision1.Length > 0 Then Return True
           If Me.SentenceProvision2.Length > 0 Then Return True
           If Me.SentenceProvision3.Length > 0 Then Return True
           If Me.SentenceProvision4.Length > 0 Then Return True
           If Me.SentenceProvision5.Length > 0 Then Return True

           'Special Sentence Provisions
           If Me.SpecialSentenceProvision1.Length > 0 Then Return True
           If Me.SpecialSentenceProvision2.Length > 0 Then Return True
           If Me.SpecialSentenceProvision3.Length > 0 Then Return True
           If Me.SpecialSentenceProvision4.Length > 0 Then Return True
           If Me.SpecialSentenceProvision5.Length > 0 Then Return True
           If Me.SpecialSentenceProvision6.Length > 0 Then Return True
           If Me.SpecialSentenceProvision7.Length > 0 Then Return True

           'Final Plea
           If Me.CourtFinalPlea.Length > 0 Then Return True

           'Probation start/end
           If Me.ProbationStartDate <> Nothing Then Return True
           If Me.ProbationEndDate <> Nothing Then Return True

           Return False
       End Function

       ''' <summary>
       ''' The base is disposed first, and then each child list is disposed item by item, cleared
       ''' and set to Nothing. After this call the list properties are Nothing, so the object must
       ''' not be used again.
       ''' </summary>
       Public Overrides Sub Dispose()

           MyBase.Dispose()
           Dim p As cCaseChargeSentenceProvision
           For Each p In Me.SentenceProvisions
               p.Dispose()
           Next
           Me.SentenceProvisions.Clear()
           Me.SentenceProvisions = Nothing

           Dim sp As cCaseChargeSpecialSentenceProvision
           For Each sp In Me.SpecialSentenceProvisions
               sp.Dispose()
           Next
           Me.SpecialSentenceProvisions.Clear()
           Me.SpecialSentenceProvisions = Nothing

           Dim cond As cCaseChargeProbationCondition
           For Each cond In Me.CCProbationConditions
               cond.Dispose()
           Next
           Me.CCProbationConditions.Clear()
           Me.CCProbationConditions = Nothing

           Dim stat As cCaseChargeSentenceStatus
           For Each stat In Me.SentenceStatuses
               stat.Dispose()
           Next
           Me.SentenceStatuses.Clear()
           Me.SentenceStatuses = Nothing

       End Sub

       ''' <summary>
       ''' returns a Collection of objects for the Desription of the stored Code Found via the lookup data
       ''' Effectively this turns the Code to the Description.
       ''' </summary>
       ''' <param name="lookupGroup">lookup group whose codes are matched</param>
       Public Function GetNameValueCollection(ByVal childTable As eCaseChargeChildTable, ByVal lookupGroup As String) As Specialized.NameValueCollection

           ' Returns lookup codes mapped to their descriptions for the children of the chosen
           ' table, for example a provision code "abc" whose lookup Code is "ABC" with description
           ' "Probation" is added as "ABC" -> "Probation". Matching uses ToLower on both sides, so
           ' case differences are ignored, but the key stored is the lookup's own casing. Child
           ' codes with no matching lookup are skipped. Duplicate codes are added again, and
           ' NameValueCollection then returns both descriptions joined by a comma for that key.
           ' SentenceStatus has no branch body, so it yields an empty collection.
           Dim _nvc As New Specialized.NameValueCollection

           'first lookup the lookup type group
           Dim lookups As cLookups = Me.GlobalClass.Lookups.GetLookups(lookupGroup, "", "")

           'next loop through lookups for each desc in child tables and get the code that
           Dim lookup As cLookup = Nothing

           Select Case childTable
               Case eCaseChargeChildTable.SentenceProvision
                   For Each sp As cCaseChargeSentenceProvision In Me.SentenceProvisions
                       ' FirstOrDefault takes the first lookup whose code matches, so if the group
                       ' held two codes differing only by case, the earlier one would win.
                       lookup = (From x As cLookup In lookups Where x.Code.ToLower = sp.SentenceProvision.ToLower).FirstOrDefault
                       If lookup Is Nothing = False Then _nvc.Add(lookup.Code, lookup.Description)
                   Next
               Case eCaseChargeChildTable.SpecialSentenceProvision
                   For Each sp As cCaseChargeSpecialSentenceProvision In Me.SpecialSentenceProvisions
                       lookup = (From x As cLookup In lookups Where x.Code.ToLower = sp.SpecialSentenceProvision.ToLower).FirstOrDefault
                       If lookup Is Nothing = False Then _nvc.Add(lookup.Code, lookup.Description)
                   Next
               Case eCaseChargeChildTable.ProbationCondition
                   For Each pc As cCaseChargeProbationCondition In Me.CCProbationConditions
                       lookup = (From x As cLookup In lookups Where x.Code.ToLower = pc.ProbationConditionCode.ToLower).FirstOrDefault
                       If lookup Is Nothing = False Then _nvc.Add(lookup.Code, lookup.Description)
                   Next
               Case eCaseChargeChildTable.SentenceStatus
           End Select


           ' The lookup list is released here; the returned collection holds only copied Code and
           ' Description strings, not the lookup objects.
           lookups.Clear()
           lookups.Dispose()
           lookups = Nothing
           lookup = Nothing

           Return _nvc
       End Function
#End Region

   End Class
'-----------------------------------------------------
'cSentenceTemplates
'-----------------------------------------------------
''' <summary>
''' Collection of cSentenceTemplate objects for tblSentenceTemplate Table - (tblSentenceTemplate table has no MS_Description Extended Property)
''' </summary>
<Serializable(),  _
FENRIZATableInfo("tblSentenceTemplate", "(tblSentenceTemplate table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.SingleOnly, _
   FENRIZATableInfo.eCollectionOrItem.Neither, ExcludeAudit:=False, ExcludeModify:=False, _
   SingleClassName:="cSentenceTemplate", CollectionClassName:="cSentenceTemplates", HasGlobalPointer:=True, _
   IsAdminClass:=False, IsSettingsClass:=False)>  _
<ComponentModel.Description("Collection of cSentenceTemplate objects for tblSentenceTemplate Table - (tblSentenceTemplate table has no MS_Description Extended Property)")> _
   Public MustInherit Class cBaseSentenceTemplates
       Inherits FENRIZABaseClassCollection(Of cSentenceTemplate)

       ''' <summary>
       ''' Nothing means "use the shared global"; it is only set when a caller supplies a different
       ''' global object.
       ''' </summary>
       Protected _GlobalClass As cGlobal
       ''' <summary>
       ''' returns the Global Class Pointer used for factory methods, If the pointer is NOTHING then it will return the mGlobalShared and issue a SyncGlobal to the active._GlobalClass
       ''' </summary>
       Public ReadOnly Property GlobalClass As cGlobal
           Get
               ' Falls back to CourtDataLayer.GlobalsShared whenever no dedicated global object
               ' was kept, so callers always get a global pointer without checking for Nothing.
               If _GlobalClass Is Nothing Then
                   Return CourtDataLayer.GlobalsShared
               Else
                   Return _GlobalClass
               End If
           End Get
       End Property

       ''' <summary>
       ''' create new instance based on pDB databases and pGlobal Class
       ''' </summary>
       Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
           ' pGlobal is kept only when it is non-Nothing and not the shared instance, so passing
           ' Nothing or the shared global both lead to the fallback in GlobalClass. _DB_ is
           ' likewise assigned only for a database other than the shared one, and Init runs after
           ' both are decided.
           MyBase.New(pDB)

           _GlobalClass = Nothing
           If Not pGlobal Is Nothing Then
               If Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
           End If
           If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB

           Init()
       End Sub

       ''' <summary>
       ''' Leaves _GlobalClass as Nothing, so GlobalClass always resolves to the shared global for
       ''' instances built this way.
       ''' </summary>
       Public Sub New()
           MyBase.New()
           _GlobalClass = Nothing
           Init()
       End Sub

       <IndexInfoItem("IX_tblSentenceTemplate_TemplateName", "", False, False, True, "tblSentenceTemplate", "TemplateName")>
       <ComponentModel.Description("Load a collection based on the IX_tblSentenceTemplate_TemplateName index on the TemplateName column")>
       <ComponentModel.Category("IndexBasedLoadBy")>
       Public Overridable Function LoadByTemplateName(ByVal pTemplateName As String) As Integer
           Dim sql As String
           ' The column list and table name come from the collection, and the name is bound as
           ' @TemplateName instead of being concatenated into the SQL text. WITH (NOLOCK) reads
           ' without shared locks, so the rows can include uncommitted changes.
           sql = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE TemplateName = @TemplateName"
           Dim cmd As Common.DbCommand = _DB.GetCommand(sql)
           Dim recs As Integer
           Try
               ' Load fills the collection and its result is returned as the record count; the
               ' Finally block disposes the command even when Load throws.
               cmd.Parameters.Add(_DB.Param("@TemplateName", pTemplateName))
               recs = Load(cmd)
           Finally
               cmd.Dispose()
           End Try
           Return recs
       End Function

	<IndexInfoItem("PK_tblSentenceTemplate", "", True, True, True, "tblSentenceTemplate", "SentenceTemplateID")> _
	<ComponentModel.Description("Load a collection based on the PK_tblSentenceTemplate index on the SentenceTemplateID column (PRIMARY KEY)")> _
       <ComponentModel.Category("IndexBasedLoadBy")> _
       Public Overridable Function LoadBySentenceTemplateID(ByVal pSentenceTemplateID As Integer) As Integer
           Dim sql As String
           ' Same pattern as LoadByTemplateName, but keyed on the primary key, so at most one row
           ' can match and the returned count is 0 or 1.
           sql = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE SentenceTemplateID = @SentenceTemplateID"
           Dim cmd As Common.DbCommand = _DB.GetCommand(sql)
           Dim recs As Integer
           Try
               cmd.Parameters.Add(_DB.Param("@SentenceTemplateID", pSentenceTemplateID))
               recs = Load(cmd)
           Finally
               cmd.Dispose()
           End Try
           Return recs
       End Function

	''' <summary>
	''' Get an object in this collection based on the IX_tblSentenceTemplate_TemplateName index on the TemplateName column
	''' </summary>
	''' <param name="pTemplateName">Value for TemplateName to find a match on</param>
	''' <returns>Matching cSentenceTemplate object or Nothing</returns>
       <ComponentModel.Description("Get an object in this collection based on the IX_tblSentenceTemplate_TemplateName index on the TemplateName column")> _
       <ComponentModel.Category("IndexBasedGetBy")> _
       Public Overridable Function GetByTemplateName(ByVal pTemplateName As String) As cSentenceTemplate
           ' Searches only rows already in the collection, not the database, and returns the first
           ' match or Nothing. Call a LoadBy method first.
           Return (From entry In Me Where entry.TemplateName = pTemplateName).FirstOrDefault
	End Function

	''' <summary>
	''' Get an object in this collection based on the PK_tblSentenceTemplate index on the SentenceTemplateID column (PRIMARY KEY)
	''' </summary>
	''' <param name="pSentenceTemplateID">Value for SentenceTemplateID to find a match on</param>
	''' <returns>Matching cSentenceTemplate object or Nothing</returns>
       <ComponentModel.Description("Get an object in this collection based on the PK_tblSentenceTemplate index on the SentenceTemplateID column (PRIMARY KEY)")> _
       <ComponentModel.Category("IndexBasedGetBy")> _
       Public Overridable Function GetBySentenceTemplateID(ByVal pSentenceTemplateID As Integer) As cSentenceTemplate
           ' In-memory primary-key match; returns Nothing when the ID has not been loaded into
           ' this collection.
           Return (From entry In Me Where entry.SentenceTemplateID = pSentenceTemplateID).FirstOrDefault
	End Function

       ''' <summary>
       ''' Clears the global pointer after base disposal, so any later GlobalClass read returns the
       ''' shared global.
       ''' </summary>
       Protected Overrides Sub Dispose(ByVal disposing As Boolean)
           MyBase.Dispose(disposing)
           _GlobalClass = Nothing
       End Sub

   End Class
#End Region
