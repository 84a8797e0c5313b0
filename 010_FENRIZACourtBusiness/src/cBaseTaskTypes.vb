Imports System
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.FENRIZAInterfaces
Imports FENRIZA.SharedRemoting.FENRIZABaseClasses
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting.Collections
Imports FENRIZA.Text.Collections
Imports FENRIZA.SharedRemoting.Collections.Generic


#Region "External class definition"
#End Region ' External class definition

'********************************************************************************
''' <summary>
   ''' Collection of cTaskType objects for tblTaskType Table - Contains information for tasks in the benchmark system.
   ''' </summary>
'********************************************************************************
<Serializable(), FENRIZATableInfo("tblTaskType", "Contains information for tasks in the benchmark system.", FENRIZATableInfo.eClassType.None, FENRIZATableInfo.eCollectionOrItem.None, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cTaskType", CollectionClassName:="cTaskTypes", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), Description("Collection of cTaskType objects for tblTaskType Table - Contains information for tasks in the benchmark system.")> _
   Public MustInherit Class cBaseTaskTypes
       Inherits FENRIZABaseClassCollection(Of cTaskType)


#Region "Member Delcarations"
       ''' <summary>
       ''' Holds a cGlobal only when the caller passed one other than the shared instance. Nothing
       ''' here means the shared instance is used.
       ''' </summary>
       Protected _GlobalClass As cGlobal = Nothing

       <Browsable(False)> _
       Public ReadOnly Property GlobalClass() As cGlobal
           Get
               ' The shared instance is read on every access, so without a private cGlobal the
               ' current CourtDataLayer.GlobalsShared is returned.
               If _GlobalClass Is Nothing Then
                   Return CourtDataLayer.GlobalsShared
               Else
                   Return _GlobalClass
               End If

           End Get
       End Property

#End Region ' Member Declarations

#Region "Constructors"

       ''' <summary>
       ''' Initializes a new instance of the cBaseTaskTypes class.
       ''' </summary>
       '''
       Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
           MyBase.New(pDB)

           If pGlobal IsNot Nothing Then

               ' Passing the shared instance or Nothing leaves _GlobalClass empty, the same as
               ' the parameterless constructor.
               If pGlobal IsNot CourtDataLayer.GlobalsShared Then
                   _GlobalClass = pGlobal
               End If
           End If

           If pDB IsNot Nothing Then

               ' _DB_ is set only for a database other than the shared one. Passing the shared
               ' one or Nothing leaves it as the base constructor left it.
               If pDB IsNot CourtDataLayer.DataBaseShared Then
                   _DB_ = pDB
               End If
           End If

           ' Called last, so Init already sees any _GlobalClass or _DB_ set above.
           Init()
       End Sub

	''' <summary>
	''' Initializes a new instance of the cBaseTaskTypes class.
	''' </summary>
	'''
	Public Sub New()
		MyBase.New()
           Init()

	End Sub

#End Region ' Constructors


	''' <summary>
       ''' Load a collection based on the PK_tblTaskType index on the TaskTypeID column (PRIMARY KEY)
	''' </summary>
       <Description("Load a collection based on the PK_tblTaskType index on the TaskTypeID column (PRIMARY KEY)"), Category("IndexBasedLoadBy"), IndexInfoItem("PK_tblTaskType", "", True, True, True, "tblTaskType", "TaskTypeID")> _
       Public Overridable Function LoadByTaskTypeID(ByVal pTaskTypeID As Integer) As Integer

		Dim strSQL As String

           ' WITH (NOLOCK) lets SQL Server return uncommitted rows. The key goes in as a
           ' parameter, while the field list and table name come from this class.
           strSQL = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE TaskTypeID = @TaskTypeID"
           Dim dbCommand As DbCommand = _DB.GetCommand(strSQL)
           dbCommand.Parameters.Add(_DB.Param("@TaskTypeID", pTaskTypeID))

           Dim iResult As Integer = Load(dbCommand)

           dbCommand.Dispose()

           Return iResult

       End Function

	''' <summary>
       ''' Load a collection based on the IX_tblTaskType_TaskTypeCode index on the TaskTypeCode column
	''' </summary>
       <Description("Load a collection based on the IX_tblTaskType_TaskTypeCode index on the TaskTypeCode column"), Category("IndexBasedLoadBy"), IndexInfoItem("IX_tblTaskType_TaskTypeCode", "", False, False, False, "tblTaskType", "TaskTypeCode")> _
       Public Overridable Function LoadByTaskTypeCode(ByVal pTaskTypeCode As String) As Integer

		Dim strSQL As String

           ' Same query shape as LoadByTaskTypeID, filtered on TaskTypeCode instead.
           strSQL = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE TaskTypeCode = @TaskTypeCode"
           Dim dbCommand As DbCommand = _DB.GetCommand(strSQL)
           dbCommand.Parameters.Add(_DB.Param("@TaskTypeCode", pTaskTypeCode))

           Dim iResult As Integer = Load(dbCommand)

           dbCommand.Dispose()

           Return iResult

       End Function

	#Region "Get By Unique Index" 

	''' <summary>
       ''' Get an object in this collection based on the PK_tblTaskType index on the TaskTypeID column (PRIMARY KEY)
       ''' </summary>
       <Description("Get an object in this collection based on the PK_tblTaskType index on the TaskTypeID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
       Public Overridable Function GetByTaskTypeID(ByVal pTaskTypeID As Integer) As cTaskType

           ' Searches the items already in this collection by the TaskTypeID field. Call a LoadBy
           ' method first.
           Return GetItemByFieldValue("TaskTypeID", pTaskTypeID)

       End Function

	''' <summary>
       ''' Get an object in this collection based on the IX_tblTaskType_TaskTypeCode index on the TaskTypeCode column
       ''' </summary>
       <Description("Get an object in this collection based on the IX_tblTaskType_TaskTypeCode index on the TaskTypeCode column"), Category("IndexBasedGetBy")> _
       Public Overridable Function GetByTaskTypeCode(ByVal pTaskTypeCode As String) As cTaskType

           ' Searches the items already in this collection by the TaskTypeCode field.
           Return GetItemByFieldValue("TaskTypeCode", pTaskTypeCode)

       End Function

	#End Region


       Protected Overrides Sub Dispose(ByVal disposing As Boolean)
           MyBase.Dispose(disposing)
           ' After disposal GlobalClass falls back to the shared instance.
           _GlobalClass = Nothing

       End Sub

   End Class

#Region "External class definition"
#End Region ' External class definition
