Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Base collection class for tblPaymentPlanType rows held as cPaymentPlanType items. It can load
''' rows by primary key from the database and look up rows that are already loaded.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblPaymentPlanType", _
 "(tblPaymentPlanType table has no MS_Description Extended Property)", _
 FENRIZATableInfo.eClassType.BusinessClass, _
 FENRIZATableInfo.eCollectionOrItem.CollectionClass, _
 ExcludeAudit:=False, _
 ExcludeModify:=False, _
 SingleClassName:="cPaymentPlanType", _
 CollectionClassName:="cPaymentPlanTypes", _
 HasGlobalPointer:=True, _
 IsAdminClass:=False, _
 IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cPaymentPlanType objects for tblPaymentPlanType Table - (tblPaymentPlanType table has no MS_Description Extended Property)")> _
Public MustInherit Class cBasePaymentPlanTypes
  Inherits FENRIZABaseClassCollection(Of cPaymentPlanType)


#Region " Global Object "

#Region " Class Level Variables "

  Protected _GlobalClass As cGlobal = Nothing

#End Region ' Class Level Variables

  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      If _GlobalClass IsNot Nothing Then Return _GlobalClass
      Return GlobalsShared
    End Get
  End Property

#End Region ' Global Object

#Region " Constructors "

  ''' <summary>
  ''' Constructor - takes a database object
  ''' </summary>
  ''' <param name="pDB"></param>
  ''' <remarks></remarks>
  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, _
                 ByVal pGlobal As cGlobal)
    ' Call the base constructor
    MyBase.New(pDB)

    ' Unlike the row class, Init runs only after the global and database have been assigned, so
    ' it already sees them. Keep this order if Init starts depending on either one.
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal

    ' Set the database 
    If pDB IsNot DataBaseShared AndAlso Not pDB Is Nothing Then Me._DB_ = pDB

    '  Initialize 
    Me.Init()

  End Sub

  Public Sub New()
    ' Call the base constructor
    MyBase.New()

    ' Initialize 
    Me.Init()
  End Sub

#End Region ' Constructors

#Region " Collection Load Methods "

  ''' <summary>
  ''' Load a collection based on the PK_tblPaymentPlanType index on the PaymentPlanTypeID column (PRIMARY KEY)
  ''' </summary>
  ''' <param name="pPaymentPlanTypeID"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  <System.ComponentModel.Description("Load a collection based on the PK_tblPaymentPlanType index on the PaymentPlanTypeID column (PRIMARY KEY)")> _
  <IndexInfoItem("PK_tblPaymentPlanType", "", True, True, True, "tblPaymentPlanType", "PaymentPlanTypeID")> _
  <System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByPaymentPlanTypeID(ByVal pPaymentPlanTypeID As Integer) As Integer

    ' WITH (NOLOCK) lets the read include uncommitted rows from other transactions. The key is
    ' passed as a parameter, not concatenated into the SQL.
    Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields() & _
                         " FROM " & Me.GetTableName & " WITH (NOLOCK)" & _
                         " WHERE PaymentPlanTypeID = @PaymentPlanTypeID"
    Dim selectCMD As System.Data.Common.DbCommand = Me._DB.GetCommand(sSQL)
    selectCMD.Parameters.Add(Me._DB.Param("@PaymentPlanTypeID", pPaymentPlanTypeID))

    ' The return value is whatever Load returns for this command. The command is disposed only
    ' after Load has finished with it.
    LoadByPaymentPlanTypeID = Me.Load(selectCMD)
    selectCMD.Dispose()

  End Function

#End Region ' Collection Load Methods

#Region " GetBy Methods "

  ''' <summary>
  ''' Get an object in this collection based on the PK_tblPaymentPlanType index on the PaymentPlanTypeID column (PRIMARY KEY)
  ''' </summary>
  ''' <param name="pPaymentPlanTypeID"></param>
  ''' <returns>cPaymentPlanType object</returns>
  ''' <remarks></remarks>
  <System.ComponentModel.Description("Get an object in this collection based on the PK_tblPaymentPlanType index on the PaymentPlanTypeID column (PRIMARY KEY)")> _
  <System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByPaymentPlanTypeID(ByVal pPaymentPlanTypeID As Integer) As cPaymentPlanType
          ' This searches only the rows already in the collection and never queries the
          ' database. It returns Nothing if no loaded row has the key, and the first match if
          ' more than one does.
          Return Me.Where(Function(x) x.PaymentPlanTypeID = pPaymentPlanTypeID).FirstOrDefault
      End Function

#End Region ' GetBy Methods

#Region " IDispose "

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    _GlobalClass = Nothing
  End Sub

#End Region ' Base IDispose


End Class
