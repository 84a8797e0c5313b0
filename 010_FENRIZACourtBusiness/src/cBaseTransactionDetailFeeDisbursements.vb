' Holds cTransactionDetailFeeDisbursement items for one table and can fill itself from the
' database by primary key. LoadByTransactionDetailFeeDisbursementID builds a parameterized SELECT
' and hands the command to the base Load, while GetByTransactionDetailFeeDisbursementID only
' searches items already held. The collection also keeps an optional pointer to a parent
' transaction detail and a global object that falls back to the shared one.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Constants
Imports FENRIZA.SharedRemoting.Helpers

'''<summary>
''' Collection of cTransactionDetailFeeDisbursement objects for tblTransactionDetailFeeDisbursement Table - Stores information regarding amounts paid to fee disbursements. Currently used for check transactions when generating payment plan payee checks. 
'''</summary>
<Serializable(), FENRIZATableInfo("tblTransactionDetailFeeDisbursement", "Stores information regarding amounts paid to fee disbursements. Currently used for check transactions when generating payment plan payee checks. ", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cTransactionDetailFeeDisbursement", CollectionClassName:="cTransactionDetailFeeDisbursements", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cTransactionDetailFeeDisbursement objects for tblTransactionDetailFeeDisbursement Table - Stores information regarding amounts paid to fee disbursements. Currently used for check transactions when generating payment plan payee checks. ")> _
Public MustInherit Class cBaseTransactionDetailFeeDisbursements
	Inherits SharedRemoting.FENRIZABaseClassCollection(Of cTransactionDetailFeeDisbursement)
   ''' <summary>
   ''' Stays Nothing unless a distinct global was passed to the constructor; in that case
   ''' GlobalClass substitutes the shared global.
   ''' </summary>
   Protected _GlobalClass As cGlobal = Nothing
   ''' <summary>
   ''' Nothing in this class assigns it except the ParentTransactionDetail setter, so it is Nothing
   ''' until set there.
   ''' </summary>
   Protected _FKP_TransactionDetail As cTransactionDetail = Nothing

   Public ReadOnly Property GlobalClass() As cGlobal
     Get
       If _GlobalClass Is Nothing Then
         Return GlobalsShared
       Else
         Return _GlobalClass
       End If
     End Get
   End Property


   Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
     MyBase.New(pDB)
     If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
     If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
     'This must go after the assignment of _DB_ and _DBName in particular
     Init()
   End Sub
   Public Sub New()
     'Used for System Collections
     'This must go last as a public parameterless constructor
     Init()
   End Sub
   <IndexInfoItem("PK_tblTransactionDetailFeeDisbursement", "", True, True, True, "tblTransactionDetailFeeDisbursement", "TransactionDetailFeeDisbursementID")> _
   <Description("Load a collection based on the PK_tblTransactionDetailFeeDisbursement index on the TransactionDetailFeeDisbursementID column (PRIMARY KEY)")> _
   <Category("IndexBasedLoadBy")> _
   Public Overridable Function LoadByTransactionDetailFeeDisbursementID(ByVal pTransactionDetailFeeDisbursementID As Int32) As Integer
     ' The column list and table name come from base helpers, while the key goes in as the
     ' @TransactionDetailFeeDisbursementID parameter. The NOLOCK table hint reads without taking
     ' shared locks.
     Dim mCMD As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE TransactionDetailFeeDisbursementID = @TransactionDetailFeeDisbursementID"
     Dim mCMDWC As Data.Common.DbCommand = _DB.GetCommand(mCMD)
     mCMDWC.Parameters.Add(_DB.Param("@TransactionDetailFeeDisbursementID", pTransactionDetailFeeDisbursementID))
     Dim mRet As Integer = Load(mCMDWC)
     ' The command is disposed only after Load has finished with it.
     mCMDWC.Dispose()

     'Finally return what the base function returns
     Return mRet
   End Function
   <Description("Get an object in this collection based on the PK_tblTransactionDetailFeeDisbursement index on the TransactionDetailFeeDisbursementID column (PRIMARY KEY)")> _
   <Category("IndexBasedGetBy")> _
   Public Overridable Function GetByTransactionDetailFeeDisbursementID(ByVal pTransactionDetailFeeDisbursementID As Int32) As cTransactionDetailFeeDisbursement
     ' Searches only the items already in the collection and queries no database. If none match,
     ' FirstOrDefault gives Nothing, and if duplicates are held the first in enumeration order
     ' wins; for example, with items keyed 3 and 7, asking for 7 returns that item and asking for
     ' 8 returns Nothing.
     Dim mItems = From obj As cTransactionDetailFeeDisbursement In Me _
      Where obj.TransactionDetailFeeDisbursementID = pTransactionDetailFeeDisbursementID
     'If multiple objects can be returned or just the first or a collection use one of these: FirstOrDefault, SingleOrDefault, ToList, ToArray
     Return mItems.FirstOrDefault()
   End Function

   <Description("Returns a Single cTransactionDetail Item from tblTransactionDetail (Links case fees paid to Transactions.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
   <ForeignKeyTable("tblTransactionDetailFeeDisbursement", "TransactionDetailID", "tblTransactionDetailFeeDisbursement", "TransactionDetailID", ParentLink:=True, CascadeSave:=True)> _
   <Bindable(False)> _
   <ListBindable(False)> _
   <Browsable(False)> _
   <Category("ForeignKeyParent")> _
   Public Overridable Property ParentTransactionDetail() As cTransactionDetail
     Get
       ' Plain field access with no change event or validation; assigning a parent does not alter
       ' any item's TransactionDetailID.
       Return _FKP_TransactionDetail
     End Get
     Set(ByVal value As cTransactionDetail)
       _FKP_TransactionDetail = value
     End Set
   End Property


''' <summary>
''' Base disposal runs first. The parent pointer and global are released afterwards, so GlobalClass
''' falls back to the shared global from then on.
''' </summary>
Protected Overrides Sub Dispose(ByVal disposing As Boolean)
       MyBase.Dispose(disposing) 

       _FKP_TransactionDetail = Nothing
       _GlobalClass = Nothing
   End Sub
 End Class
