Imports System.Linq.Expressions
Imports System.Reflection
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports Newtonsoft.Json
Imports System.ComponentModel

''' <summary>
''' <para>
'''     Stores main case information.  Primary table for the case.
'''     Individual Row Class for the tblCase Table - 
'''     ThisBase Class contains the Primary Key field.
'''     You should put all your business logic code in the child class and just call it from here.
''' </para>
''' </summary>
''' <ParentCategory>Foreign Parents</ParentCategory>
''' <para>
'''     This class contains only the general table information meaning table name and a general reference to the 
'''     GlobalClass.  When a table has Foreign Key Parents though it gets moved down to cBaseCase to prevent confusion
'''     and crosspollination of the files.
''' </para>
Partial Public MustInherit Class cBaseCase
    Inherits FENRIZABaseClassItem            'Holds the Object Array and state 

#Region "Child References"
    'Setup the Global Pointer called GlobalClass

    'Declare the Child Collections

#End Region

#Region " Destructors and Cleanup Code Etc "

    ''' <summary>
    ''' Base cleanup runs first, then every child collection reference is set to Nothing. The
    ''' collections themselves are not disposed here, so anything else still holding one keeps a
    ''' usable object.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKT_AppealCases = Nothing
        _FKT_CaseAdditionalFields = Nothing
        _FKT_CaseAlerts = Nothing
        _FKT_CaseBankruptcies = Nothing
        _FKT_CaseBonds = Nothing
        _FKT_CaseCharges = Nothing
        _FKT_CaseCompliances = Nothing
        _FKT_CaseCures = Nothing
        _FKT_CaseDockets = Nothing
        _FKT_CaseEmails = Nothing
        _FKT_CaseEmailDocuments = Nothing
        _FKT_CaseEvents = Nothing
        _FKT_CaseEvidences = Nothing
        _FKT_CaseFees = Nothing
        _FKT_CaseFileTrails = Nothing
        _FKT_CaseForeclosures = Nothing
        _FKT_CaseHoldingAccounts = Nothing
        _FKT_CaseLiens = Nothing
        _FKT_CaseListPartyTrackers = Nothing
        _FKT_CaseMarriages = Nothing
        _FKT_CaseMotions = Nothing
        _FKT_CaseNotes = Nothing
        _FKT_CaseNotifications = Nothing
        _FKT_CaseParcels = Nothing
        _FKT_CaseParties = Nothing
        _FKT_CasePetitions = Nothing
        _FKT_CaseProcessActions = Nothing
        _FKT_CasePrograms = Nothing
        _FKT_CasePsis = Nothing
        _FKT_CasePublications = Nothing
        _FKT_CaseRearrests = Nothing
        _FKT_CaseRecordings = Nothing
        _FKT_CaseRedemptions = Nothing
        _FKT_CaseReopens = Nothing
        _FKT_CaseTasks = Nothing
        _FKT_CaseUCRs = Nothing
        _FKT_Citations = Nothing
        _FKT_PartyImages = Nothing
        _FKT_PaymentPlanCases = Nothing
        _FKT_QuerySaveHeaders = Nothing
        _FKT_RelatedCases = Nothing
        _FKT_RelatedCaseBonds = Nothing
        _FKT_StorageItems = Nothing
        _FKT_SupremeCourtReports = Nothing
        _FKT_UserActiveCases = Nothing
        ' The global pointer is cleared last. After this, GlobalClass on this case has no
        ' per-instance value left.
        _GlobalClass = Nothing
    End Sub

#End Region

End Class

#Region " Custom Parent Classes "

''' <summary cref="cCaseBond">
''' Collection of cCaseBond objects for tblCaseBond Table - Primary storage for Bonds, desptie the name there is no Bond table, this contains all bond related information.
''' </summary>
<Serializable()>
<FENRIZATableInfo("tblCaseBond", "Primary storage for Bonds, desptie the name there is no Bond table, this contains all bond related information.", FENRIZATableInfo.eClassType.ClassClass, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseBond", CollectionClassName:="cCaseBonds", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
<DescriptionAttribute("Collection of cCaseBond objects for tblCaseBond Table - Primary storage for Bonds, desptie the name there is no Bond table, this contains all bond related information.")>
Public MustInherit Class cBaseCaseBonds
    Inherits FENRIZABaseClassCollection(Of cCaseBond)   'Holds the collection and state of the collection only

    'Setup the Global Pointer called GlobalClass
    Protected _GlobalClass As cGlobal

    'Parent Case of this collection
    Protected _FKP_Case As cCase

    ''' <summary>
    ''' A Nothing _GlobalClass means "use the shared globals", so this property never returns
    ''' Nothing unless CourtDataLayer.GlobalsShared is Nothing.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            'Returns the Global Class object assigned to this collection, or the default if not specified.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass Else Return CourtDataLayer.GlobalsShared
        End Get
    End Property

    ''' <summary>
    ''' Fields are reset before Init() so that Init always sees a collection with no parent case
    ''' and no private globals.
    ''' </summary>
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        ' _GlobalClass stays Nothing when pGlobal is Nothing or is the shared instance itself.
        ' Either way GlobalClass falls back to CourtDataLayer.GlobalsShared.
        _GlobalClass = Nothing
        _FKP_Case = Nothing
        'Assign the Global Class variable from the passed in Global Class object
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is overwritten only for a distinct, non-Nothing database. Passing Nothing or
        ' the shared database leaves whatever MyBase.New set.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then Me._DB_ = pDB
        ' Init runs after the globals and database are settled, so it sees the final values.
        Init()
    End Sub

    ''' <summary>
    ''' This constructor takes no database or globals. The collection uses whatever the base
    ''' class picks by default, and GlobalClass returns the shared globals.
    ''' </summary>
    Public Sub New()
        _GlobalClass = Nothing
        _FKP_Case = Nothing
        Init()
    End Sub

#Region "Index Enabled Load Functions"

    ''' <summary>
    ''' Load this collection with items from tblCaseBond based on the index IX_tblCaseBond_BondNumber on the column(s) BondNumber
    ''' </summary>
    <IndexInfoItem("IX_tblCaseBond_BondNumber", "", False, False, False, "tblCaseBond", "BondNumber")>
    <DescriptionAttribute("Load a collection based on the IX_tblCaseBond_BondNumber index on the BondNumber column")>
    <CategoryAttribute("IndexBasedLoadBy")>
    Public Overridable Overloads Function LoadByBondNumber(pBondNumber As String) As Integer
        'Note Index does not allow Null columns
        Dim mySQL As String
        ' Only the field list and table name are concatenated into the text. The bond number
        ' travels as a parameter. WITH (NOLOCK) reads uncommitted data, so rows from
        ' transactions not yet committed can be loaded, and rows being moved can be missed or
        ' read twice.
        mySQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE BondNumber = @BondNumber"

        'Create the command object
        Dim myCMD As System.Data.Common.DbCommand = Me._DB.GetCommand(mySQL)

        'native data types here better be sanitized for sql injection before being used in the sql parameters
        myCMD.Parameters.Add(Me._DB.Param("@BondNumber", pBondNumber))

        'Call the base class load function to load this collection
        Dim myCount As Integer = Load(myCMD)
        ' The command is disposed only after Load has returned, so the whole result set has
        ' already been read into the collection.
        myCMD.Dispose()
        ' This is the count reported by Load, which may be 0 when no bond has this number.
        Return myCount
    End Function

    ''' <summary>
    ''' Load this collection with items from tblCaseBond based on the index IX_tblCaseBond_BondStatus on the column(s) BondStatus
    ''' </summary>
    <IndexInfoItem("IX_tblCaseBond_BondStatus", "", False, False, False, "tblCaseBond", "BondStatus")>
    <DescriptionAttribute("Load a collection based on the IX_tblCaseBond_BondStatus index on the BondStatus column")>
    <CategoryAttribute("IndexBasedLoadBy")>
    Public Overridable Overloads Function LoadByBondStatus(pBondStatus As String) As Integer
        'Note Index does not allow Null columns
        Dim mySQL As String
        ' Bond status is not unique, so this can load many rows. It is the only way to get
        ' every bond with a status, since GetByBondStatus returns just one.
        mySQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE BondStatus = @BondStatus"

        'Create the command object
        Dim myCMD As System.Data.Common.DbCommand = Me._DB.GetCommand(mySQL)

        'native data types here better be sanitized for sql injection before being used in the sql parameters
        myCMD.Parameters.Add(Me._DB.Param("@BondStatus", pBondStatus))

        'Call the base class load function to load this collection
        Dim myCount As Integer = Load(myCMD)
        ' The command is no longer needed once Load has returned.
        myCMD.Dispose()
        Return myCount
    End Function

    ''' <summary>
    ''' Load this collection with items from tblCaseBond based on the index IX_tblCaseBond_BookingNumber on the column(s) BookingNumber
    ''' </summary>
    <IndexInfoItem("IX_tblCaseBond_BookingNumber", "", False, False, False, "tblCaseBond", "BookingNumber")>
    <DescriptionAttribute("Load a collection based on the IX_tblCaseBond_BookingNumber index on the BookingNumber column")>
    <CategoryAttribute("IndexBasedLoadBy")>
    Public Overridable Overloads Function LoadByBookingNumber(pBookingNumber As String) As Integer
        'Note Index does not allow Null columns
        Dim mySQL As String
        ' The same NOLOCK dirty-read behaviour applies to booking-number loads.
        mySQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE BookingNumber = @BookingNumber"

        'Create the command object
        Dim myCMD As System.Data.Common.DbCommand = Me._DB.GetCommand(mySQL)

        'native data types here better be sanitized for sql injection before being used in the sql parameters
        myCMD.Parameters.Add(Me._DB.Param("@BookingNumber", pBookingNumber))

        'Call the base class load function to load this collection
        Dim myCount As Integer = Load(myCMD)
        myCMD.Dispose()
        Return myCount
    End Function

    ''' <summary>
    ''' Load this collection with items from tblCaseBond based on the index IX_tblCaseBond_CaseChargeID_CreateDate on the column(s) CaseChargeID,CreateDate
    ''' </summary>
    <IndexInfoItem("IX_tblCaseBond_CaseChargeID_CreateDate", "", False, False, False, "tblCaseBond", "CaseChargeID,CreateDate")>
    <DescriptionAttribute("Load a collection based on the IX_tblCaseBond_CaseChargeID_CreateDate index on the CaseChargeID,CreateDate columns")>
    <CategoryAttribute("IndexBasedLoadBy")>
    Public Overridable Overloads Function LoadByCaseChargeIDCreateDate(pCaseChargeID As Integer, pCreateDate As Date) As Integer
        'Note Index does not allow Null columns
        Dim mySQL As String
        ' Both columns must match exactly, including the time part of CreateDate. A date
        ' passed with a midnight time finds only bonds whose stored CreateDate is also exactly
        ' midnight.
        mySQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseChargeID = @CaseChargeID AND CreateDate = @CreateDate"

        'Create the command object
        Dim myCMD As System.Data.Common.DbCommand = Me._DB.GetCommand(mySQL)

        'native data types here better be sanitized for sql injection before being used in the sql parameters
        myCMD.Parameters.Add(Me._DB.Param("@CaseChargeID", pCaseChargeID))
        ' The Date is passed as a typed parameter, not as text, so no string date format is
        ' involved.
        myCMD.Parameters.Add(Me._DB.Param("@CreateDate", pCreateDate))

        'Call the base class load function to load this collection
        Dim myCount As Integer = Load(myCMD)
        myCMD.Dispose()
        Return myCount
    End Function

    ''' <summary>
    ''' Load this collection with items from tblCaseBond based on the index IX_tblCaseBond_CaseID on the column(s) CaseID
    ''' </summary>
    <IndexInfoItem("IX_tblCaseBond_CaseID", "", False, False, False, "tblCaseBond", "CaseID")>
    <DescriptionAttribute("Load a collection based on the IX_tblCaseBond_CaseID index on the CaseID column")>
    <CategoryAttribute("IndexBasedLoadBy")>
    Public Overridable Overloads Function LoadByCaseID(pCaseID As Integer) As Integer
        'Note Index does not allow Null columns
        Dim mySQL As String
        ' This loads every bond on the case, regardless of status.
        mySQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"

        'Create the command object
        Dim myCMD As System.Data.Common.DbCommand = Me._DB.GetCommand(mySQL)

        'native data types here better be sanitized for sql injection before being used in the sql parameters
        myCMD.Parameters.Add(Me._DB.Param("@CaseID", pCaseID))

        'Call the base class load function to load this collection
        Dim myCount As Integer = Load(myCMD)
        ' The command is disposed after the rows have been read by Load.
        myCMD.Dispose()
        Return myCount
    End Function

    ''' <summary>
    ''' Load this collection with items from tblCaseBond based on the index IX_tblCaseBond_DefendantPartyID on the column(s) DefendantPartyID
    ''' </summary>
    <IndexInfoItem("IX_tblCaseBond_DefendantPartyID", "", False, False, False, "tblCaseBond", "DefendantPartyID")>
    <DescriptionAttribute("Load a collection based on the IX_tblCaseBond_DefendantPartyID index on the DefendantPartyID column")>
    <CategoryAttribute("IndexBasedLoadBy")>
    Public Overridable Overloads Function LoadByDefendantPartyID(pDefendantPartyID As Integer) As Integer
        'Note Index does not allow Null columns
        Dim mySQL As String
        ' Matches the defendant party only. Bonds where this party is the depositor are loaded
        ' by LoadByDepositorPartyID instead.
        mySQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE DefendantPartyID = @DefendantPartyID"

        'Create the command object
        Dim myCMD As System.Data.Common.DbCommand = Me._DB.GetCommand(mySQL)

        'native data types here better be sanitized for sql injection before being used in the sql parameters
        myCMD.Parameters.Add(Me._DB.Param("@DefendantPartyID", pDefendantPartyID))

        'Call the base class load function to load this collection
        Dim myCount As Integer = Load(myCMD)
        myCMD.Dispose()
        Return myCount
    End Function

    ''' <summary>
    ''' Load this collection with items from tblCaseBond based on the index IX_tblCaseBond_DepositorID on the column(s) DepositorPartyID
    ''' </summary>
    <IndexInfoItem("IX_tblCaseBond_DepositorID", "", False, False, False, "tblCaseBond", "DepositorPartyID")>
    <DescriptionAttribute("Load a collection based on the IX_tblCaseBond_DepositorID index on the DepositorPartyID column")>
    <CategoryAttribute("IndexBasedLoadBy")>
    Public Overridable Overloads Function LoadByDepositorPartyID(pDepositorPartyID As Integer) As Integer
        'Note Index does not allow Null columns
        Dim mySQL As String
        ' The index is named DepositorID, but the column filtered is DepositorPartyID.
        mySQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE DepositorPartyID = @DepositorPartyID"

        'Create the command object
        Dim myCMD As System.Data.Common.DbCommand = Me._DB.GetCommand(mySQL)

        'native data types here better be sanitized for sql injection before being used in the sql parameters
        myCMD.Parameters.Add(Me._DB.Param("@DepositorPartyID", pDepositorPartyID))

        'Call the base class load function to load this collection
        Dim myCount As Integer = Load(myCMD)
        myCMD.Dispose()
        Return myCount
    End Function

    ''' <summary>
    ''' Load this collection with items from tblCaseBond based on the index IX_tblCaseBond_ReceiptID on the column(s) PostTransactionID
    ''' </summary>
    <IndexInfoItem("IX_tblCaseBond_ReceiptID", "", False, False, False, "tblCaseBond", "PostTransactionID")>
    <DescriptionAttribute("Load a collection based on the IX_tblCaseBond_ReceiptID index on the PostTransactionID column")>
    <CategoryAttribute("IndexBasedLoadBy")>
    Public Overridable Overloads Function LoadByPostTransactionID(pPostTransactionID As Integer) As Integer
        'Note Index does not allow Null columns
        Dim mySQL As String
        ' The index is named ReceiptID, but the column filtered is PostTransactionID.
        mySQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE PostTransactionID = @PostTransactionID"

        'Create the command object
        Dim myCMD As System.Data.Common.DbCommand = Me._DB.GetCommand(mySQL)

        'native data types here better be sanitized for sql injection before being used in the sql parameters
        myCMD.Parameters.Add(Me._DB.Param("@PostTransactionID", pPostTransactionID))

        'Call the base class load function to load this collection
        Dim myCount As Integer = Load(myCMD)
        myCMD.Dispose()
        Return myCount
    End Function

    ''' <summary>
    ''' Load this collection with items from tblCaseBond based on the index PK_tblCaseBond on the column(s) CaseBondID
    ''' </summary>
    <IndexInfoItem("PK_tblCaseBond", "", True, True, True, "tblCaseBond", "CaseBondID")>
    <DescriptionAttribute("Load a collection based on the PK_tblCaseBond index on the CaseBondID column (PRIMARY KEY)")>
    <CategoryAttribute("IndexBasedLoadBy")>
    Public Overridable Overloads Function LoadByCaseBondID(pCaseBondID As Integer) As Integer
        'Note Index does not allow Null columns
        Dim mySQL As String
        ' CaseBondID is the primary key, so this loads at most one row. The return value is 0
        ' or 1.
        mySQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseBondID = @CaseBondID"

        'Create the command object
        Dim myCMD As System.Data.Common.DbCommand = Me._DB.GetCommand(mySQL)

        'native data types here better be sanitized for sql injection before being used in the sql parameters
        myCMD.Parameters.Add(Me._DB.Param("@CaseBondID", pCaseBondID))

        'Call the base class load function to load this collection
        Dim myCount As Integer = Load(myCMD)
        ' The command is released whether or not a row was found.
        myCMD.Dispose()
        Return myCount
    End Function

#End Region

#Region "Index Enabled Get Functions"

    ''' <summary>
    ''' Returns matching items from tblCaseBond (Primary storage for Bonds, desptie the name there is no Bond table, this contains all bond related information.) from this
    ''' collection based on the index IX_tblCaseBond_BondNumber on the column(s) BondNumber
    ''' </summary>
    <DescriptionAttribute("Get an object in this collection based on the IX_tblCaseBond_BondNumber index on the BondNumber column")>
    <CategoryAttribute("IndexBasedGetBy")>
    Public Overridable Overloads Function GetByBondNumber(pBondNumber As String) As cCaseBond
        ' This searches only the items already in this collection and does not query the
        ' database. It returns the first match in collection order, or Nothing. VB string "="
        ' treats Nothing and "" as equal, so a Nothing argument also matches a bond whose
        ' BondNumber is "". The comparison follows the project's Option Compare setting, which
        ' can differ from the database collation used by LoadByBondNumber.
        Dim _TempList_ = From _TempItem_ In Me Where _TempItem_.BondNumber = pBondNumber
        'Return the first item or nothing from the list found by the Linq query
        Return _TempList_.FirstOrDefault
    End Function

    ''' <summary>
    ''' Returns matching items from tblCaseBond (Primary storage for Bonds, desptie the name there is no Bond table, this contains all bond related information.) from this
    ''' collection based on the index IX_tblCaseBond_BondStatus on the column(s) BondStatus
    ''' </summary>
    <DescriptionAttribute("Get an object in this collection based on the IX_tblCaseBond_BondStatus index on the BondStatus column")>
    <CategoryAttribute("IndexBasedGetBy")>
    Public Overridable Overloads Function GetByBondStatus(pBondStatus As String) As cCaseBond
        ' Many bonds can share a status, but only the first one in collection order is
        ' returned. Load with LoadByBondStatus and iterate to see them all.
        Dim _TempList_ = From _TempItem_ In Me Where _TempItem_.BondStatus = pBondStatus
        'Return the first item or nothing from the list found by the Linq query
        Return _TempList_.FirstOrDefault
    End Function

    ''' <summary>
    ''' Returns matching items from tblCaseBond (Primary storage for Bonds, desptie the name there is no Bond table, this contains all bond related information.) from this
    ''' collection based on the index IX_tblCaseBond_BookingNumber on the column(s) BookingNumber
    ''' </summary>
    <DescriptionAttribute("Get an object in this collection based on the IX_tblCaseBond_BookingNumber index on the BookingNumber column")>
    <CategoryAttribute("IndexBasedGetBy")>
    Public Overridable Overloads Function GetByBookingNumber(pBookingNumber As String) As cCaseBond
        ' The search is in memory and follows the same Nothing-equals-"" and Option Compare
        ' rules as GetByBondNumber.
        Dim _TempList_ = From _TempItem_ In Me Where _TempItem_.BookingNumber = pBookingNumber
        'Return the first item or nothing from the list found by the Linq query
        Return _TempList_.FirstOrDefault
    End Function

    ''' <summary>
    ''' Returns matching items from tblCaseBond (Primary storage for Bonds, desptie the name there is no Bond table, this contains all bond related information.) from this
    ''' collection based on the index IX_tblCaseBond_CaseChargeID_CreateDate on the column(s) CaseChargeID,CreateDate
    ''' </summary>
    <DescriptionAttribute("Get an object in this collection based on the IX_tblCaseBond_CaseChargeID_CreateDate index on the CaseChargeID,CreateDate columns")>
    <CategoryAttribute("IndexBasedGetBy")>
    Public Overridable Overloads Function GetByCaseChargeIDCreateDate(pCaseChargeID As Integer, pCreateDate As Date) As cCaseBond
        ' Date equality compares the full value down to the tick. A CreateDate that was
        ' truncated or rounded when stored will not match a Date taken from elsewhere unless
        ' both carry the same time.
        Dim _TempList_ = From _TempItem_ In Me Where _TempItem_.CaseChargeID = pCaseChargeID AndAlso _TempItem_.CreateDate = pCreateDate
        'Return the first item or nothing from the list found by the Linq query
        Return _TempList_.FirstOrDefault
    End Function

    ''' <summary>
    ''' Returns matching items from tblCaseBond (Primary storage for Bonds, desptie the name there is no Bond table, this contains all bond related information.) from this
    ''' collection based on the index IX_tblCaseBond_CaseID on the column(s) CaseID
    ''' </summary>
    <DescriptionAttribute("Get an object in this collection based on the IX_tblCaseBond_CaseID index on the CaseID column")>
    <CategoryAttribute("IndexBasedGetBy")>
    Public Overridable Overloads Function GetByCaseID(pCaseID As Integer) As cCaseBond
        ' A case can have several bonds, so this returns only the first loaded bond for the
        ' case.
        Dim _TempList_ = From _TempItem_ In Me Where _TempItem_.CaseID = pCaseID
        'Return the first item or nothing from the list found by the Linq query
        Return _TempList_.FirstOrDefault
    End Function

    ''' <summary>
    ''' Returns matching items from tblCaseBond (Primary storage for Bonds, desptie the name there is no Bond table, this contains all bond related information.) from this
    ''' collection based on the index IX_tblCaseBond_DefendantPartyID on the column(s) DefendantPartyID
    ''' </summary>
    <DescriptionAttribute("Get an object in this collection based on the IX_tblCaseBond_DefendantPartyID index on the DefendantPartyID column")>
    <CategoryAttribute("IndexBasedGetBy")>
    Public Overridable Overloads Function GetByDefendantPartyID(pDefendantPartyID As Integer) As cCaseBond
        ' This returns only the first loaded bond for the defendant, even when more are in the
        ' collection.
        Dim _TempList_ = From _TempItem_ In Me Where _TempItem_.DefendantPartyID = pDefendantPartyID
        'Return the first item or nothing from the list found by the Linq query
        Return _TempList_.FirstOrDefault
    End Function

    ''' <summary>
    ''' Returns matching items from tblCaseBond (Primary storage for Bonds, desptie the name there is no Bond table, this contains all bond related information.) from this
    ''' collection based on the index IX_tblCaseBond_DepositorID on the column(s) DepositorPartyID
    ''' </summary>
    <DescriptionAttribute("Get an object in this collection based on the IX_tblCaseBond_DepositorID index on the DepositorPartyID column")>
    <CategoryAttribute("IndexBasedGetBy")>
    Public Overridable Overloads Function GetByDepositorPartyID(pDepositorPartyID As Integer) As cCaseBond
        ' This returns only the first loaded bond for the depositor, even when more are in the
        ' collection.
        Dim _TempList_ = From _TempItem_ In Me Where _TempItem_.DepositorPartyID = pDepositorPartyID
        'Return the first item or nothing from the list found by the Linq query
        Return _TempList_.FirstOrDefault
    End Function

    ''' <summary>
    ''' Returns matching items from tblCaseBond (Primary storage for Bonds, desptie the name there is no Bond table, this contains all bond related information.) from this
    ''' collection based on the index IX_tblCaseBond_ReceiptID on the column(s) PostTransactionID
    ''' </summary>
    <DescriptionAttribute("Get an object in this collection based on the IX_tblCaseBond_ReceiptID index on the PostTransactionID column")>
    <CategoryAttribute("IndexBasedGetBy")>
    Public Overridable Overloads Function GetByPostTransactionID(pPostTransactionID As Integer) As cCaseBond
        ' The result is Nothing when no loaded bond carries this transaction ID. The database
        ' is never consulted.
        Dim _TempList_ = From _TempItem_ In Me Where _TempItem_.PostTransactionID = pPostTransactionID
        'Return the first item or nothing from the list found by the Linq query
        Return _TempList_.FirstOrDefault
    End Function

    ''' <summary>
    ''' Returns matching items from tblCaseBond (Primary storage for Bonds, desptie the name there is no Bond table, this contains all bond related information.) from this
    ''' collection based on the index PK_tblCaseBond on the column(s) CaseBondID
    ''' </summary>
    <DescriptionAttribute("Get an object in this collection based on the PK_tblCaseBond index on the CaseBondID column (PRIMARY KEY)")>
    <CategoryAttribute("IndexBasedGetBy")>
    Public Overridable Overloads Function GetByCaseBondID(pCaseBondID As Integer) As cCaseBond
        ' The key is unique in the table, so at most one loaded item should match.
        ' FirstOrDefault still returns Nothing when the bond has not been loaded.
        Dim _TempList_ = From _TempItem_ In Me Where _TempItem_.CaseBondID = pCaseBondID
        'Return the first item or nothing from the list found by the Linq query
        Return _TempList_.FirstOrDefault
    End Function

#End Region

    'Cases Parent is Case in cCaseBond
    <DescriptionAttribute("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")>
    <ForeignKeyTable("tblCaseBond", "CaseID", "tblCaseBond", "CaseID", ParentLink:=True, CascadeSave:=True)>
    <System.ComponentModel.Bindable(False)>
    <System.ComponentModel.ListBindable(False)>
    <System.ComponentModel.Browsable(False)>
    <CategoryAttribute("ForeignKeyParent")>
    Public Overridable Property ParentCase() As cCase
        Get
            ' This is not loaded on demand. It stays Nothing unless whoever built the
            ' collection assigned the parent case.
            Return _FKP_Case
        End Get
        Set(value As cCase)
            ' Only the reference is stored. Nothing here checks that the case's CaseID matches
            ' the CaseID of the bonds in this collection.
            _FKP_Case = value
        End Set
    End Property

#Region " Destructors and Cleanup Code Etc "

    ''' <summary>
    ''' Base cleanup runs first, then the parent and global references are dropped. The parent
    ''' case is not disposed from here.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_Case = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

End Class

#End Region
