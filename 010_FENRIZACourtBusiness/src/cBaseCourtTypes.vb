Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection base for tblCourtType rows. It loads by court type code or by primary key, and
''' looks items up only among those already loaded. A parent cCourt can be attached when the
''' collection is loaded as a child.
''' </summary>
<System.Serializable(), _
 Description("Collection of cCourtType objects for tblCourtType Table - Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc."), _
 FENRIZATableInfo("tblCourtType", "Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.", FENRIZATableInfo.eClassType.NORMAL, FENRIZATableInfo.eCollectionOrItem.COLLECTION, _
 ExcludeAudit:=False, ExcludeModify:=False, _
 SingleClassName:="cCourtType", _
 CollectionClassName:="cCourtTypes", _
 HasGlobalPointer:=True, _
 IsAdminClass:=True, _
 IsSettingsClass:=False)> _
Public MustInherit Class cBaseCourtTypes
    Inherits FENRIZABaseClassCollection(Of cCourtType)

    Protected _GlobalClass As cGlobal = Nothing

#Region "Foreign Key Parent Objects"

    ''' <summary>
    ''' Holds the parent court only after ParentCourt is assigned; Dispose clears it.
    ''' </summary>
    Protected _FKP_Court As cCourt = Nothing


#End Region


#Region "New/Init/Dispose"


    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property


    ''' <summary>
    ''' Create new instance of cCourtTypes object class.
    ''' </summary>
    ''' <param name="pDB">Instance of FENRIZADataBase class.</param>
    ''' <param name="pGlobal">Instance of global class.</param>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)

        ' *** Call base class constructor. ***
        MyBase.New(pDB)

        ' *** Save reference to global class (if applicable). ***
        If pGlobal IsNot Nothing Then
            ' Passing the shared globals leaves _GlobalClass at Nothing, so GlobalClass keeps
            ' following CourtDataLayer.GlobalsShared.
            If pGlobal IsNot CourtDataLayer.GlobalsShared Then
                _GlobalClass = pGlobal
            End If
        End If

        ' *** Save reference to PTGDB parameter. ***
        If pDB IsNot CourtDataLayer.DataBaseShared And pDB IsNot Nothing Then
            _DB_ = pDB
        End If

        ' *** Initialize class variables. ***
        Me.Init()

    End Sub

    ''' <summary>
    ''' Create new instance of cCourtTypes object class.
    ''' </summary>
    Public Sub New()

        '*** Call base class constructor. ***
        MyBase.New()
        Init()

    End Sub


#End Region

#Region "Collection Index Based Loadby/getby Functions"

    ''' <summary>
    ''' Load a collection based on the IX_tblCourtType_Code index on the CourtType column
    ''' </summary>
    ''' <param name="pCourtType">Column CourtType can contain duplicated records</param>
    ''' <remarks>Returns number of rows found and loaded in the collection from the database.</remarks>
    <IndexInfoItem("IX_tblCourtType_Code", "", False, False, False, "tblCourtType", "CourtType"), _
     Category("IndexBasedLoadBy"), _
     System.ComponentModel.Description("Load a collection based on the IX_tblCourtType_Code index on the CourtType column")> _
    Public Overridable Function LoadByCourtType(ByVal pCourtType As String) As Integer

        ' The IX_tblCourtType_Code index is not unique, so this query can load several rows
        ' for one CourtType value. The value is sent as a parameter, and NOLOCK allows
        ' uncommitted reads.
        Dim sSql As String

        ' *** Build SQL. ***
        sSql = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK)" & _
            " WHERE CourtType = @CourtType"

        ' *** Get DB command. ***
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSql)
        ' *** Add parameters. ***
        cmd.Parameters.Add(_DB.Param("@CourtType", pCourtType))
        ' *** Load collection with matching row(s). ***
        Dim iNumRowsLoaded As Integer = Load(cmd)
        ' *** Clean up and reset objects. ***
        cmd.Dispose()
        cmd = Nothing

        ' The count may exceed 1 for a repeated code; it is 0 when nothing matches.
        Return iNumRowsLoaded

    End Function

    ''' <summary>
    ''' Load a collection based on the PK_tblCourtType index on the CourtTypeID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCourtTypeID">Column CourtTypeID is part of the PRIMARY KEY</param>
    ''' <remarks>Returns number of rows found and loaded in the collection from the database.</remarks>
    <IndexInfoItem("PK_tblCourtType", "", True, True, True, "tblCourtType", "CourtTypeID"), _
     Category("IndexBasedLoadBy"), _
     System.ComponentModel.Description("Load a collection based on the PK_tblCourtType index on the CourtTypeID column (PRIMARY KEY)")> _
    Public Overridable Function LoadByCourtTypeID(ByVal pCourtTypeID As Integer) As Integer

        Dim sSql As String

        ' *** Build SQL. ***
        sSql = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK)" & _
            " WHERE CourtTypeID = @CourtTypeID"

        ' *** Get DB command. ***
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSql)
        ' *** Add parameters. ***
        cmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
        ' *** Load collection with matching row(s). ***
        Dim iNumRowsLoaded As Integer = Load(cmd)
        ' *** Clean up and reset objects. ***
        cmd.Dispose()
        cmd = Nothing

        Return iNumRowsLoaded

    End Function

#End Region

#Region "Get Item Property Get By Functions"

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCourtType_Code index on the CourtType column
    ''' </summary>
    ''' <param name="pCourtType">Column CourtType can contain duplicated records</param>
    <Category("IndexBasedGetBy"), _
     System.ComponentModel.Description("Get an object in this collection based on the IX_tblCourtType_Code index on the CourtType column")> _
    Public Overridable Function GetByCourtType(ByVal pCourtType As String) As cCourtType
        ' Searches only the items already in this collection and issues no query. It returns
        ' Nothing when none match, and only the first match when a code repeats.
        Return (From x In Me Where x.CourtType = pCourtType).FirstOrDefault()
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the PK_tblCourtType index on the CourtTypeID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCourtTypeID">Column CourtTypeID is part of the PRIMARY KEY</param>
    <Category("IndexBasedGetBy"), _
     System.ComponentModel.Description("Get an object in this collection based on the PK_tblCourtType index on the CourtTypeID column (PRIMARY KEY)")> _
    Public Overridable Function GetByCourtTypeID(ByVal pCourtTypeID As Integer) As cCourtType
        ' Also scans the loaded items only; an ID not yet loaded gives Nothing.
        Return (From x In Me Where x.CourtTypeID = pCourtTypeID).FirstOrDefault()
    End Function

#End Region

#Region "FPK Load Methods"

    ''' <summary>
    ''' Parent cCourt item of this collection, if it was loaded as a child.
    ''' </summary>
    ''' <remarks>Will be NOTHING if not loaded as a child!</remarks>
    <System.ComponentModel.Description("Returns a Single cCourt Item from tblCourt ((tblCourt table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
     ForeignKeyTable("tblCourtType", "CourtID", "tblCourtType", "CourtID", ParentLink:=True, CascadeSave:=True), _
     Bindable(False), _
     ListBindable(False), _
     Browsable(False), _
     Category("ForeignKeyParent")> _
    Public Overridable Property ParentCourt() As cCourt
        Get
            Return _FKP_Court
        End Get
        Set(ByVal Value As cCourt)
            ' A plain assignment with no change events. The collection does not set this
            ' itself.
            _FKP_Court = Value
        End Set
    End Property

#End Region

#Region "Dispose"

    ''' <summary>
    ''' The base class is disposed first, then the parent court and globals references are
    ''' cleared. GlobalClass afterwards returns the shared globals.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_Court = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
