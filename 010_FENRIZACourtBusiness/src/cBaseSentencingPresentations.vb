' Base collection of cSentencingPresentation items for tblSentencingPresentation, bound to a
' database and an optional global context. Constructors store a database or global only when it
' differs from the shared one, then call Init. LoadBySentencingPresentationID builds a
' parameterized primary-key query and hands it to Load. GetBySentencingPresentationID only
' searches items already in memory. Dispose clears the stored global after the base class
' disposes.
Imports System
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Linq
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports SydeRen.Interfaces
Imports CourtDataLayer
Imports System.ComponentModel


<Serializable()> _
<FENRIZATableInfo("tblSentencingPresentation", "Stores info on how to display sentencing to the user", FENRIZATableInfo.eClassType.Single, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, HasGlobalPointer:=True, SingleClassName:="cSentencingPresentation", CollectionClassName:="cSentencingPresentations", IsAdminClass:=True, IsSettingsClass:=False)> _
<DescriptionAttribute("Collection of cSentencingPresentation objects for tblSentencingPresentation Table - Stores info on how to display sentencing to the user")> _
Public MustInherit Class cBaseSentencingPresentations
    Inherits FENRIZABaseClassCollection(Of cSentencingPresentation)
        
    ''' <summary>
    ''' Stays Nothing unless the constructor received a global other than GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' With no specific global stored, callers get GlobalsShared instead.
            If (Not _GlobalClass Is Nothing) Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If (Not pGlobal Is Nothing) AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' A Nothing or shared database is not stored in _DB_.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            Me._DB_ = pDB
        End If
        Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    <IndexInfoItem("PK_tblSentencingPresentation", "", True, True, True, "tblSentencingPresentation", "SentencingPresentationID")> _
    <DescriptionAttribute("Load a collection based on the PK_tblSentencingPresentation index on the SentencingPresentationID column (PRIMARY KEY)")> _
    <CategoryAttribute("IndexBasedLoadBy")> _
    Public Overridable Function LoadBySentencingPresentationID(ByVal pSentencingPresentationID As Int32) As Integer

        ' NOLOCK lets the read see uncommitted rows. The ID is bound as a parameter, not
        ' concatenated into the SQL.
        Dim strSQL As String = "SELECT " + Me.GetCSVListofDBFields + " FROM " + Me.GetTableName + " WITH (NOLOCK) WHERE SentencingPresentationID = @SentencingPresentationID"
        Dim cmm As DbCommand = _DB.GetCommand(strSQL)

        cmm.Parameters.Add(_DB.Param("@SentencingPresentationID", pSentencingPresentationID))
        ' The value returned is whatever Load reports for this command.
        Dim returnValue As Integer = Me.Load(cmm)
        cmm.Dispose()

        Return returnValue

    End Function

    <DescriptionAttribute("Get an object in this collection based on the PK_tblSentencingPresentation index on the SentencingPresentationID column (PRIMARY KEY)")> _
    <CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetBySentencingPresentationID(ByVal pSentencingPresentationID As Int32) As cSentencingPresentation

        ' No database call happens here. If ID 7 was never loaded, the result is Nothing.
        Return (From coll In Me Where coll.SentencingPresentationID = pSentencingPresentationID).FirstOrDefault

    End Function

    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Cleared after base disposal, so GlobalClass then falls back to GlobalsShared.
        _GlobalClass = Nothing
    End Sub

End Class
