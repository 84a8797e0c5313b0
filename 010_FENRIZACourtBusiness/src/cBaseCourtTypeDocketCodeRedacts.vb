' Serves as the abstract collection base for cCourtTypeDocketCodeRedact rows, which
' cCourtTypeDocketCodeRedacts extends. It picks its own or the shared cGlobal and database just as
' the item classes do. Its load methods fill the collection from the database by the primary key
' or by DocketCodeID, and its get methods search only the items already loaded, so a load must
' come before a lookup.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable()> _
<FENRIZATableInfo("tblCourtTypeDocketCodeRedact", "(tblCourtTypeDocketCodeRedact table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCourtTypeDocketCodeRedact", CollectionClassName:="cCourtTypeDocketCodeRedacts", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cCourtTypeDocketCodeRedact objects for tblCourtTypeDocketCodeRedact Table - (tblCourtTypeDocketCodeRedact table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseCourtTypeDocketCodeRedacts
    Inherits FENRIZABaseClassCollection(Of cCourtTypeDocketCodeRedact)

    ''' <summary>
    ''' Stays Nothing unless a cGlobal other than CourtDataLayer.GlobalsShared was passed in.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass Is Nothing Then
                Return CourtDataLayer.GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

    ''' <summary>
    ''' pGlobal and pDB are kept only when they are non-null and differ from the shared instances;
    ''' otherwise the shared ones apply.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        If pGlobal IsNot Nothing Then
            If pGlobal IsNot CourtDataLayer.GlobalsShared Then
                _GlobalClass = pGlobal
            End If
        End If
        If pDB IsNot Nothing Then
            If pDB IsNot CourtDataLayer.DataBaseShared Then
                _DB_ = pDB
            End If
        End If

        Init()
    End Sub

    Public Sub New()
        MyBase.New()

        Init()
    End Sub

#Region "Collection Loading Methods"
    <IndexInfoItem("PK_tblCourtTypeDocketCodeRedact", "", True, True, True, "tblCourtTypeDocketCodeRedact", "CourtTypeDocketCodeRedactID"), _
     Description("Load a collection based on the PK_tblCourtTypeDocketCodeRedact index on the CourtTypeDocketCodeRedactID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCourtTypeDocketCodeRedactID(ByVal pCourtTypeDocketCodeRedactID As Integer) As Integer
        Dim lSQL As String
        Dim lCmd As System.Data.Common.DbCommand
        Dim lRowsAffected As Integer

        ' WITH (NOLOCK) tells SQL Server to read without shared locks, so the rows returned can
        ' include uncommitted changes.
        lSQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CourtTypeDocketCodeRedactID = @CourtTypeDocketCodeRedactID"
        lCmd = _DB.GetCommand(lSQL)
        lCmd.Parameters.Add(_DB.Param("@CourtTypeDocketCodeRedactID", pCourtTypeDocketCodeRedactID))

        lRowsAffected = Load(lCmd)

        ' The command is disposed only after Load has read from it.
        lCmd.Dispose()
        Return lRowsAffected
    End Function

    <IndexInfoItem("IX_tblCourtTypeDocketCodeRedact_DocketCodeID", "", False, False, False, "tblCourtTypeDocketCodeRedact", "DocketCodeID"), _
     Description("Load a collection based on the IX_tblCourtTypeDocketCodeRedact_DocketCodeID index on the DocketCodeID column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByDocketCodeID(ByVal pDocketCodeID As Integer) As Integer
        Dim lSQL As String
        Dim lCmd As System.Data.Common.DbCommand
        Dim lRowsAffected As Integer

        lSQL = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE DocketCodeID = @DocketCodeID"
        lCmd = _DB.GetCommand(lSQL)
        lCmd.Parameters.Add(_DB.Param("@DocketCodeID", pDocketCodeID))

        lRowsAffected = Load(lCmd)

        lCmd.Dispose()
        Return lRowsAffected
    End Function

#End Region

#Region "Collection GetBy Methods"
    <Description("Get an object in this collection based on the PK_tblCourtTypeDocketCodeRedact index on the CourtTypeDocketCodeRedactID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCourtTypeDocketCodeRedactID(ByVal pCourtTypeDocketCodeRedactID As Integer) As cCourtTypeDocketCodeRedact
        ' Searches the loaded items only, with no database call; it returns Nothing when no loaded
        ' item has that ID.
        Return (From lItem In Me Where lItem.CourtTypeDocketCodeRedactID = pCourtTypeDocketCodeRedactID).FirstOrDefault
    End Function

    <Description("Get an object in this collection based on the IX_tblCourtTypeDocketCodeRedact_DocketCodeID index on the DocketCodeID column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByDocketCodeID(ByVal pDocketCodeID As Integer) As cCourtTypeDocketCodeRedact
        ' If several loaded items share the DocketCodeID, the first in collection order is
        ' returned and the others are ignored.
        Return (From lItem In Me Where lItem.DocketCodeID = pDocketCodeID).FirstOrDefault
    End Function

#End Region

#Region "Object Methods"

#End Region

#Region "Object Events"

    ''' <summary>
    ''' The base disposes first, then the stored global is cleared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
