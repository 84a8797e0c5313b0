Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
''' <summary>
''' cBasePaymentTypes
''' </summary>
''' <remarks>
''' Collection of cPaymentType objects for tblPaymentType Table - Stores payment type information.
''' </remarks>
<FENRIZATableInfo("tblPaymentType", "Stores payment type information.", FENRIZATableInfo.eClassType.FENRIZABusinessObject, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPaymentType", CollectionClassName:="cPaymentTypes", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<Serializable()> _
<Description("Collection of cPaymentType objects for tblPaymentType Table - Stores payment type information.")> _
Public MustInherit Class cBasePaymentTypes
  Inherits FENRIZABaseClassCollection(Of cPaymentType)

#Region " Global Class Pointer "


  ''' <summary>Reference to the instantiated Global object</summary>
  Protected _GlobalClass As cGlobal = Nothing


  ''' <summary>Returns a reference to the instantiated Global object</summary>
  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      ' When no separate global was kept, the shared global is returned, so this property never
      ' needs a non-shared global to be set.
      If _GlobalClass Is Nothing Then
        Return CourtDataLayer.GlobalsShared
      Else
        Return _GlobalClass
      End If
    End Get
  End Property

  ''' <summary> Constructor passing the DB and the Global Class Pointer </summary>
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)

    MyBase.New(pDB)

    ' Passing Nothing or the shared global leaves _GlobalClass empty, so only a distinct global is
    ' stored and GlobalClass falls back to the shared one.
    If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
      _GlobalClass = pGlobal
    End If

    ' When pDB is Nothing or the shared database, _DB_ is not assigned here.
    If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
    ' Set the _DB_ only if it isn't the shared database THIS PREVENTS A CLEANUP PROBLEM

    ' Perform any additional Init Work Here
    Init()

  End Sub

  ''' <summary>Standard Constructor</summary>
  Public Sub New() ' Only use this constructor when a FENRIZADataBase cannot be accessed

    MyBase.New()

    ' Perform any additional Init Work Here
    Init()

  End Sub

#End Region

  ''' <summary>Load collection based on the IX_PaymentType index on the tblPaymentType.PaymentType column</summary>
  <IndexInfoItem("IX_PaymentType", "", False, False, True, "tblPaymentType", "PaymentType"), Description("Load a collection based on the IX_PaymentType index on the PaymentType column"), Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByPaymentType(ByVal pPaymentType As String) As Integer

    ' NOLOCK lets this read see uncommitted rows, and the name goes in as a parameter rather than
    ' into the SQL text.
    Dim cmd As Common.DbCommand = _DB.GetCommand("SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE PaymentType = @PaymentType")
    cmd.Parameters.Add(_DB.Param("@PaymentType", pPaymentType))
    ' Returns whatever Load reports for this command.
    LoadByPaymentType = Load(cmd)
    cmd.Dispose()
    Return LoadByPaymentType

  End Function

  ''' <summary>Load collection based on the PK_tblPaymentType index on the tblPaymentType.PaymentTypeID column (PRIMARY KEY)</summary>
  <IndexInfoItem("PK_tblPaymentType", "", True, True, True, "tblPaymentType", "PaymentTypeID"), Description("Load a collection based on the PK_tblPaymentType index on the PaymentTypeID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByPaymentTypeID(ByVal pPaymentTypeID As Integer) As Integer

    ' Same query shape as LoadByPaymentType, filtered on the primary key column.
    Dim cmd As Common.DbCommand = _DB.GetCommand("SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE PaymentTypeID = @PaymentTypeID")
    cmd.Parameters.Add(_DB.Param("@PaymentTypeID", pPaymentTypeID))
    LoadByPaymentTypeID = Load(cmd)
    cmd.Dispose()
    Return LoadByPaymentTypeID

  End Function

  ''' <summary>Load collection based on the IX_CourtID_1 index on the tblPaymentType.CourtID column</summary>
  <IndexInfoItem("IX_CourtID_1", "", False, False, False, "tblPaymentType", "CourtID"), Description("Load a collection based on the IX_CourtID_1 index on the CourtID column"), Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByCourtID(ByVal pCourtID As Integer) As Integer

    ' Same query shape as LoadByPaymentType, filtered on CourtID.
    Dim cmd As Common.DbCommand = _DB.GetCommand("SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtID = @CourtID")
    cmd.Parameters.Add(_DB.Param("@CourtID", pCourtID))
    LoadByCourtID = Load(cmd)
    cmd.Dispose()
    Return LoadByCourtID

  End Function

  ''' <summary>Get an object in this collection based on the IX_PaymentType index on the tblPaymentType.PaymentType column</summary>
  <Description("Get an object in this collection based on the IX_PaymentType index on the PaymentType column"), Category("IndexBasedGetBy")> _
  Public Overridable Function GetByPaymentType(ByVal pPaymentType As String) As cPaymentType

    ' Searches only items already loaded, with no database call; it returns the first match in
    ' collection order, or Nothing when none matches.
    Return Me.Where(Function(x) x.PaymentType = pPaymentType).FirstOrDefault()

  End Function

  ''' <summary>Get an object in this collection based on the PK_tblPaymentType index on the tblPaymentType.PaymentTypeID column (PRIMARY KEY)</summary>
  <Description("Get an object in this collection based on the PK_tblPaymentType index on the PaymentTypeID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
  Public Overridable Function GetByPaymentTypeID(ByVal pPaymentTypeID As Integer) As cPaymentType

    ' Searches only loaded items; it returns Nothing if this ID was not loaded.
    Return Me.Where(Function(x) x.PaymentTypeID = pPaymentTypeID).FirstOrDefault()

  End Function

  ''' <summary>Removes the current object (Me) from memory cleaning up all the collection references and all child references</summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)

    MyBase.Dispose(disposing)

    ' Cleared after base disposal, so any later GlobalClass read returns the shared global.
    _GlobalClass = Nothing

  End Sub


End Class
