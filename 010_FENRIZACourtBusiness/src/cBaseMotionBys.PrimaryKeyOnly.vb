Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Collections

Imports System.ComponentModel

#Region "Collection Class"

''' <summary>
''' cBaseMotionBy Collection class for tblMotionBy - Not Intended to be instantiated directly.
''' Instead, use the code-behind classes that are typed to inherit from this class.
''' </summary>
<FENRIZATableInfo("tblMotionBy", _
   "Contains the MotionBy choices for a motion per courttype/casetype.", _
   FENRIZATableInfo.eClassType.Normal, _
   FENRIZATableInfo.eCollectionOrItem.Collection, _
   SingleClassName:="cMotionBy", _
   CollectionClassName:="cMotionBys", _
   IsAdminClass:=True, _
   HasGlobalPointer:=True)> _
   <DescriptionAttribute("Collection of cMotionBy objects for tblMotionBy Table - Contains the MotionBy choices for a motion per courttype/casetype.")> _
   Public MustInherit Class cBaseMotionBys : Inherits FENRIZABaseClassCollection(Of cMotionBy)

#Region " Members and Accessor Properties "

   '   Having a direct reference to the global object makes things run 
   '   a little faster for classes with global pointers, and does not 
   '   interfere with any existing or new remoting techniques.
   Protected _GlobalClass As cGlobal = Nothing
   ''' <summary>
   ''' This collection falls back to Globals, not to CourtDataLayer.GlobalsShared as cBaseMotionBy
   ''' does.
   ''' </summary>
   Public ReadOnly Property GlobalClass() As cGlobal
      Get
         If (_GlobalClass IsNot Nothing) Then
            Return _GlobalClass
         Else
            Return Globals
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

      ' There is no explicit MyBase.New call here, so VB runs the base's parameterless constructor
      ' first. pDB is only kept through the _DB_ assignment below.
      If Not pGlobal Is Nothing AndAlso Not pGlobal Is Globals Then
         _GlobalClass = pGlobal
      End If

      ' Nothing or the shared Database leaves _DB_ untouched.
      If Not pDB Is Nothing AndAlso Not pDB Is Database Then
         _DB_ = pDB
      End If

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

   <DescriptionAttribute("Load a collection based on the PK_tblMotionBy index on the MotionByID column (PRIMARY KEY)"), _
   CategoryAttribute("IndexBasedLoadBy"), _
   IndexInfoItem("PK_tblMotionBy", "", True, True, True, "tblMotionBy", "MotionByID")> _
   Public Overridable Function LoadByMotionByID(ByVal pMotionByID As Integer) As Integer
      ' Only MotionByID is a parameter. The field list and table name are joined into the SQL
      ' text. WITH (NOLOCK) reads without shared locks, so rows from uncommitted transactions can
      ' be returned.
      Dim sSql As String = "SELECT " & Me.GetCSVListofDBFields & _
                   " FROM " & GetTableName & " WITH (NOLOCK) WHERE MotionByID = @MotionByID"
      Dim dbcLoad As System.Data.Common.DbCommand = _DB.GetCommand(sSql)
      dbcLoad.Parameters.Add(_DB.Param("@MotionByID", pMotionByID))
      LoadByMotionByID = Load(dbcLoad)
      ' The command is disposed once Load has returned.
      dbcLoad.Dispose()
   End Function

   <DescriptionAttribute("Get an object in this collection based on the PK_tblMotionBy index on the MotionByID column (PRIMARY KEY)"), _
   CategoryAttribute("IndexBasedGetBy"), _
   IndexInfoItem("PK_tblMotionBy", "", True, True, True, "tblMotionBy", "MotionByID")> _
   Public Overridable Function GetByMotionByID(ByVal pMotionByID As Integer) As cMotionBy
      ' CType passes Nothing through, so this returns Nothing when GetItemByFieldValue finds no
      ' match.
      Return CType(GetItemByFieldValue("MotionByID", pMotionByID), cMotionBy)
   End Function

#End Region

#Region "IDisposable Support"

   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      MyBase.Dispose(disposing)
      _GlobalClass = Nothing
   End Sub

#End Region

End Class

#End Region
