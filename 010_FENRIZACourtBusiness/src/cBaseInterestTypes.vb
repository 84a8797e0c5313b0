Imports System.Data.Common
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

#Region "cInterestTypes Base Class"

''' -----------------------------------------------------------------------------
''' Project	 : Schema
''' Class	 : cBaseInterestTypes
''' -----------------------------------------------------------------------------
''' <summary>
''' Collection of cInterestType objects for tblInterestType Table - Stores different county specific interest types and all data associated with the interest.
''' </summary>
''' -----------------------------------------------------------------------------
<Serializable(), _
 FENRIZATableInfo("tblInterestType", _
    "Stores different county specific interest types and all data associated with the interest.", FENRIZATableInfo.eClassType.Admin, FENRIZATableInfo.eCollectionOrItem.Collection, _
    ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cInterestType", CollectionClassName:="cInterestTypes", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), _
ComponentModel.Description("Collection of cInterestType objects for tblInterestType Table - Stores different county specific interest types and all data associated with the interest.")> _
Public MustInherit Class cBaseInterestTypes : Inherits FENRIZABaseClassCollection(Of cInterestType)

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Quick access back to the GlobalClass object
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' With no stored global, the shared one is read on every call, including after
            ' Dispose.
            If _GlobalClass Is Nothing = False Then : Return _GlobalClass : Else : Return CourtDataLayer.GlobalsShared : End If
        End Get
    End Property

    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' pGlobal is stored only when it is non-null and not the shared instance, so
        ' GlobalClass otherwise follows CourtDataLayer.GlobalsShared.
        If pGlobal Is Nothing = False AndAlso pGlobal Is CourtDataLayer.GlobalsShared = False Then : _GlobalClass = pGlobal : End If
        ' _DB_ is written only for a non-null database other than the shared one.
        If pDB Is CourtDataLayer.DataBaseShared = False AndAlso pDB Is Nothing = False Then : _DB_ = pDB : End If
        ' Init runs after the fields are set; a derived override runs before its own class's
        ' field initializers.
        Init()
    End Sub
    'this is only for backwards compatability to the original cBaseInterestTypes class, we removed the pGlobal from this constructor
    'call because we would like to move to this signature
    Sub New()
        MyBase.New()
        Init()
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Load a collection based on the PK_tblInterestType index on the InterestTypeID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pInterestTypeID">Method generated parameter of the same type (int) as the column - InterestTypeID</param>
    ''' -----------------------------------------------------------------------------
    <IndexInfoItem("PK_tblInterestType", "", True, True, True, "tblInterestType", "InterestTypeID"), _
    ComponentModel.Description("Load a collection based on the PK_tblInterestType index on the InterestTypeID column (PRIMARY KEY)"), _
    ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByInterestTypeID(ByVal pInterestTypeID As Integer) As Integer
        ' Only the key is a parameter. WITH (NOLOCK) reads without shared locks and can return
        ' uncommitted rows.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE InterestTypeID = @InterestTypeID"
        Dim cmd As DbCommand = _DB.GetCommand(sSQL)
        cmd.Parameters.Add(_DB.Param("@InterestTypeID", pInterestTypeID))
        LoadByInterestTypeID = [Load](cmd)
        cmd.Dispose()
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Get an object in this collection based on the PK_tblInterestType index on the InterestTypeID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pInterestTypeID">Method generated parameter of the same type (int) as the column - InterestTypeID</param>
    ''' -----------------------------------------------------------------------------
    <ComponentModel.Description("Get an object in this collection based on the PK_tblInterestType index on the InterestTypeID column (PRIMARY KEY)"), _
    ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByInterestTypeID(ByVal pInterestTypeID As Integer) As cInterestType
        ' The field is named by string and must match the InterestTypeID column name.
        Return DirectCast(GetItemByFieldValue("InterestTypeID", pInterestTypeID), cInterestType)
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base is disposed first; afterwards GlobalClass returns the shared global.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class

#End Region
