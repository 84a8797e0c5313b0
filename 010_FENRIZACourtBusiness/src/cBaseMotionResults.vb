Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Collections

Imports System.ComponentModel

#Region "Collection Class"

''' <summary>
''' cMotionResult Collection class for tblMotionResult - Not Intended to be instantiated directly.
''' Instead, use the code-behind classes that are typed to inherit from this class.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblMotionResult", _
   "Stores info for the results of a motion", _
   FENRIZATableInfo.eClassType.Normal, _
   FENRIZATableInfo.eCollectionOrItem.Collection, _
   ExcludeAudit:=False, _
   ExcludeModify:=False, _
   SingleClassName:="cMotionResult", _
   CollectionClassName:="cMotionResults", _
   HasGlobalPointer:=True, _
   IsAdminClass:=True, _
   IsSettingsClass:=False)> _
   <DescriptionAttribute("Collection of cMotionResult objects for tblMotionResult Table - Stores info for the results of a motion")> _
   Public MustInherit Class cBaseMotionResults : Inherits FENRIZABaseClassCollection(Of cMotionResult)

#Region " Members and Accessor Properties "

   '   Having a direct reference to the global object makes things run 
   '   a little faster for classes with global pointers, and does not 
   '   interfere with any existing or new remoting techniques.
   Protected _GlobalClass As cGlobal = Nothing
   ''' <summary>
   ''' Reads CourtDataLayer.GlobalsShared on each call when no instance global was kept, and after
   ''' Dispose.
   ''' </summary>
   Public ReadOnly Property GlobalClass() As cGlobal
      Get
         If (_GlobalClass IsNot Nothing) Then
            Return _GlobalClass
         Else
            Return CourtDataLayer.GlobalsShared
         End If
      End Get
   End Property

#End Region

#Region "Constructor(s)"

   ''' <summary>
   ''' Create a new object with the option of passing in a database and eventually a global class
   ''' </summary>
   ''' <param name="pDB">A database class that is to be used to connect to the database</param>
   ''' <param name="pGlobal">A global class that is to be used with this object's collection class</param>
   Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
      ' pDB reaches the base constructor as given, Nothing included. The check below then also
      ' keeps it in _DB_ when it is not the shared database.
      MyBase.New(pDB)

      ' The shared global itself is never stored, so GlobalClass keeps following
      ' CourtDataLayer.GlobalsShared.
      If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
         _GlobalClass = pGlobal
      End If

      If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
         _DB_ = pDB
      End If

      ' Init runs last so that an override sees _GlobalClass and _DB_ already set.
      Init()

   End Sub

   ''' <summary>
   ''' Creates a new object with the ability to uncouple this object from a specific database at instantiation
   ''' </summary>
   Public Sub New()
      MyBase.New()

      Init()

   End Sub

#End Region

#Region " Index Loadby Methods "

   <DescriptionAttribute("Load a collection based on the PK_tblMotionResult index on the MotionResultID column (PRIMARY KEY)"), _
   CategoryAttribute("IndexBasedLoadBy"), _
   IndexInfoItem("PK_tblMotionResult", "", True, True, True, "tblMotionResult", "MotionResultID")> _
   Public Overridable Function LoadByMotionResultID(ByVal pMotionResultID As Integer) As Integer
      ' Only MotionResultID is a parameter. The field list and table name are joined into the SQL
      ' text. WITH (NOLOCK) can return rows from uncommitted transactions.
      Dim sSql As String = "SELECT " & Me.GetCSVListofDBFields & _
                   " FROM " & GetTableName & " WITH (NOLOCK) WHERE MotionResultID = @MotionResultID"
      Dim dbcLoad As System.Data.Common.DbCommand = _DB.GetCommand(sSql)
      Try
         dbcLoad.Parameters.Add(_DB.Param("@MotionResultID", pMotionResultID))
         LoadByMotionResultID = Load(dbcLoad)
      Finally
         ' The command is disposed once Load has returned or thrown.
         dbcLoad.Dispose()
      End Try
   End Function

   <DescriptionAttribute("Get an object in this collection based on the PK_tblMotionResult index on the MotionResultID column (PRIMARY KEY)"), _
  CategoryAttribute("IndexBasedGetBy")> _
   Public Overridable Function GetByMotionResultID(ByVal pMotionResultID As Integer) As cMotionResult
      ' CType passes Nothing through, so a missing MotionResultID gives Nothing rather than an
      ' exception.
      Return CType(GetItemByFieldValue("MotionResultID", pMotionResultID), cMotionResult)
   End Function

#End Region

#Region "IDisposable Support"

   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      MyBase.Dispose(disposing)
      ' Cleared after the base dispose. From then on GlobalClass returns
      ' CourtDataLayer.GlobalsShared.
      _GlobalClass = Nothing
   End Sub

#End Region

End Class

#End Region
