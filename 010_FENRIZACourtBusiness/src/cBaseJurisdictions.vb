' Defines an abstract collection of jurisdiction rows that can be filled from the jurisdiction
' table by primary key. The constructors follow the same rule as the row classes: a global or
' database is kept per instance only when it is non-null and not the shared one, and Init runs
' last. LoadByJurisdictionID builds a parameterised SELECT over the class's database field list
' and hands the command to the base Load. GetByJurisdictionID only searches items already held in
' memory, so it depends on a prior load.
Imports Microsoft.VisualBasic
Imports System
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cJurisdiction objects for tblJurisdiction Table - Stores jurisdiction information.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblJurisdiction", _
              "Stores jurisdiction information.", _
              FENRIZATableInfo.eClassType.Collection, _
              FENRIZATableInfo.eCollectionOrItem.Collection, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cJurisdiction", _
              CollectionClassName:="cJurisdictions", _
              IsAdminClass:=True, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cJurisdiction objects for tblJurisdiction Table - Stores j" & _
     "urisdiction information.")> _
Public MustInherit Class cBaseJurisdictions
    Inherits FENRIZABaseClassCollection(Of cJurisdiction)

#Region "Class Variables"

    Protected _GlobalClass As cGlobal

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        _GlobalClass = Nothing

        ' Passing GlobalsShared or Nothing leaves _GlobalClass empty, so GlobalClass returns the
        ' shared global.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

        Init()
    End Sub
    Public Sub New()

        MyBase.New()

        _GlobalClass = Nothing

        Init()
    End Sub

#End Region

#Region "Loaders and Getters (Simple Index)"

    '************************************** Simple Indexes **********************************
    <IndexInfoItem("PK_tblJurisdiction", "", True, True, True, "tblJurisdiction", "JurisdictionID")> _
    <System.ComponentModel.Description("Load a collection based on the PK_tblJurisdiction index on the JurisdictionID" & _
     " column (PRIMARY KEY)")> _
    Public Overridable Function LoadByJurisdictionID(ByRef pJurisdictionID As Int32) As Integer
        ' The column list and table name come from the base class; the key itself is supplied as
        ' the @JurisdictionID parameter rather than placed in the SQL text.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WHERE JurisdictionID = @JurisdictionID"
        Dim daCommand As System.Data.Common.DbCommand

        daCommand = _DB.GetCommand(sSQL)
        daCommand.Parameters.Add(_DB.Param("@JurisdictionID", pJurisdictionID))
        ' The function's result is whatever integer the base Load returns for this command.
        LoadByJurisdictionID = Load(daCommand)
        ' The command is disposed only after Load has finished with it.
        daCommand.Dispose()

    End Function
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblJurisdiction index on t" & _
     "he JurisdictionID column (PRIMARY KEY)")> _
    Public Overridable Function GetByJurisdictionID(ByRef pJurisdictionID As Int32) As cJurisdiction
        ' Looks the key up by field name among the loaded items; no database query is made here.
        Return Me.GetItemByFieldValue("JurisdictionID", pJurisdictionID)
    End Function

#End Region

#Region "Methods"

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        ' Base disposal runs before the global reference is dropped.
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
