Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Collections.ObjectModel
Imports ElvaRo

<Serializable()> _
<FENRIZATableInfo("tblAutoComplianceField", "Contains information related to auto generating compliances.", FENRIZATableInfo.eClassType.Standard, FENRIZATableInfo.eCollectionOrItem.Both, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cAutoComplianceField", CollectionClassName:="cAutoComplianceFields", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cAutoComplianceField objects for tblAutoComplianceField Table - Contains information related to auto generating compliances.")> Public MustInherit Class cBaseAutoComplianceFields
    Inherits FENRIZABaseClassCollection(Of cAutoComplianceField)
#Region "Global Pointer"
    ''' <summary>
    ''' Holds a global only when the caller passed one that is not the shared
    ''' CourtDataLayer.GlobalsShared; Nothing means no override.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The shared global is read again on every call, so a collection without an override
            ' always follows the current shared global.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property
#End Region

#Region "Constructors"
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        'figure out the global pointer if it is overridden to not be/can not be the default global class
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal

        'Initialize the _DB_, though it will use the default shared global db
        'unless it is overriden with a specific database
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

        ' Init runs last, after any overriding database and global have been assigned.
        Init()
    End Sub

    '**Grand Rah Three Caveat********************************
    '     You can not comment out constructors on a base class, 
    '     if the base class is marked as a serializable class. You can comment out the
    '     child constructor but not the base constructor.
    Public Sub New()
        MyBase.New()
        Init()
    End Sub
#End Region

#Region "Load By Index Methods"
    <IndexInfoItem("PK_tblAutoComplianceField", "", True, True, True, "tblAutoComplianceField", "AutoComplianceFieldID")> _
    <System.ComponentModel.Description("Load a collection based on the PK_tblAutoComplianceField index on the AutoComplianceFieldID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByAutoComplianceFieldID(ByVal pAutoComplianceFieldID As Int32) As Integer
        Dim com As System.Data.Common.DbCommand
        ' The column list comes from GetCSVListofDBFields so it matches what Load maps. NOLOCK
        ' means rows still being written by another transaction can be read before they commit.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE AutoComplianceFieldID = @AutoComplianceFieldID"
        com = _DB.GetCommand(strSQL)
        com.Parameters.Add(_DB.Param("@AutoComplianceFieldID", pAutoComplianceFieldID))
        LoadByAutoComplianceFieldID = Me.Load(com)
        com.Dispose()
    End Function
#End Region

#Region "Get By Index Methods"
    ''' <summary>
    ''' Get an object in this collection based on the PK_tblAutoComplianceField index on the AutoComplianceFieldID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pAutoComplianceFieldID">Value of the AutoComplianceFieldID column for the object you are looking for</param>
    ''' <returns>cAutoComplianceField from this collection with the passed in values in the key fields otherwise nothing if it cannot be found</returns>
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblAutoComplianceField index on the AutoComplianceFieldID column (PRIMARY KEY)")> _
   <System.ComponentModel.Category("IndexBasedGetBy")> _
   Public Overridable Function GetByAutoComplianceFieldID(ByVal pAutoComplianceFieldID As Int32) As cAutoComplianceField
        ' Searches only the items already in this collection and does not query the database, so
        ' load first; returns Nothing when no item has this ID.
        Return GetItemByFieldValue("AutoComplianceFieldID", pAutoComplianceFieldID)
    End Function
#End Region
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' After disposal, GlobalClass falls back to the shared global because the override is
        ' cleared.
        _GlobalClass = Nothing
    End Sub
End Class
