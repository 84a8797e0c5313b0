Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<System.Serializable(), FENRIZATableInfo("tblBondTypeForfeitureRealizationSchedule", "Holds information about the realization schedule for forfeited bonds.", FENRIZATableInfo.eClassType.Both, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cBondTypeForfeitureRealizationSchedule", CollectionClassName:="cBondTypeForfeitureRealizationSchedules", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), System.ComponentModel.Description("Collection of cBondTypeForfeitureRealizationSchedule objects for tblBondTypeForfeitureRealizationSchedule Table - " & "Holds information about the realization schedule for forfeited bonds.")> _
Public MustInherit Class cBaseBondTypeForfeitureRealizationSchedules
    Inherits FENRIZABaseClassCollection(Of cBondTypeForfeitureRealizationSchedule)

#Region "Instancing Properties"
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Global Class holds common properties and values for the application.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A collection built with its own global returns that global. Any other collection
            ' reads GlobalsShared each time, so changes to the shared global show through.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Create A Collection object for (Holds information about the realization schedule for forfeited bonds.)
    ''' </summary>
    ''' <param name="pDB">A Database Interface for (Holds information about the realization schedule for forfeited bonds.)</param>
    ''' <param name="pGlobal">A handle back to the global object for the application</param>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.new(pDB)
        ' The caller's global is kept only when it differs from the shared one. Passing
        ' Nothing or GlobalsShared leaves _GlobalClass empty, so GlobalClass falls back to
        ' GlobalsShared.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' The same rule applies to the database. A separate handle is kept only when one is
        ' given and it is not DataBaseShared.
        If (Not pDB Is DataBaseShared) AndAlso (Not pDB Is Nothing) Then
            _DB_ = pDB
        End If
        ' Init runs after both overrides are assigned, so it already sees the caller's global
        ' and database.
        Init()
    End Sub

    ''' <summary>
    ''' Create A Collection object for (Holds information about the realization schedule for forfeited bonds.) anonymously
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub
#End Region 'Constructors

#Region "Table Loading Methods"
    ''' <summary>
    ''' Load a collection based on the PK_tblBondTypeForfeitureRealizationSchedule index on the BondTypeForfeitureRealizationScheduleID column (PRIMARY KEY)
    ''' </summary>
    <IndexInfoItem("PK_tblBondTypeForfeitureRealizationSchedule", "", True, True, True, "tblBondTypeForfeitureRealizationSchedule", "BondTypeForfeitureRealizationScheduleID"), _
     Description("Load a collection based on the PK_tblBondTypeForfeitureRealizationSchedule index on the BondTypeForfeitureRealizationScheduleID " & "column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByBondTypeForfeitureRealizationScheduleID(ByVal pBondTypeForfeitureRealizationScheduleID As Int32) As Int32
        ' WITH (NOLOCK) lets SQL Server return rows that are not yet committed. The key goes
        ' in as a parameter, so only the field list and table name are built into the text.
        Dim lSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK)" & " WHERE BondTypeForfeitureRealizationScheduleID = @BondTypeForfeitureRealizationScheduleID"

        Dim lDBCmd As System.Data.Common.DbCommand = _DB.GetCommand(lSql)
        lDBCmd.Parameters.Add(_DB.Param("@BondTypeForfeitureRealizationScheduleID", pBondTypeForfeitureRealizationScheduleID))
        ' The function's value is whatever Load returns for this command.
        LoadByBondTypeForfeitureRealizationScheduleID = Load(lDBCmd)
        lDBCmd.Dispose()
        lDBCmd = Nothing
    End Function


    ''' <summary>
    ''' Get an object in this collection based on the PK_tblBondTypeForfeitureRealizationSchedule index on the BondTypeForfeitureRealizationScheduleID column (PRIMARY KEY)
    ''' </summary>
    <Description("Get an object in this collection based on the PK_tblBondTypeForfeitureRealizationSchedule index on the BondTypeForfeitureRealizationScheduleID " & "column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByBondTypeForfeitureRealizationScheduleID(ByVal pBondTypeForfeitureRealizationScheduleID As Int32) As cBondTypeForfeitureRealizationSchedule
        ' This searches only the items already held in memory and sends no query. A matching
        ' Load must have run first, or the item will not be found.
        Return GetItemByFieldValue("BondTypeForfeitureRealizationScheduleID", pBondTypeForfeitureRealizationScheduleID)
    End Function

#End Region 'Table Loading Methods

#Region "ForeignKeyParent Properties"
    'ParentBondType
    Protected _FKP_BondType As cBondType = Nothing
    ''' <summary>
    ''' Returns a single cBondType Item from tblBondType (Holds list of Bond Types and information about the bondtypes.) based on the parent loaded from this Collection, will be nothing if not loaded as a child!
    ''' </summary>
    ''' <value>A cBondType object based on this objects Parent property value.</value>
    ''' <returns>Either the object of type cBondType or Nothing if not exists.</returns>
    <Description("Returns a Single cBondType Item from tblBondType (Holds list of Bond Types and information about the bondtypes.) based on the parent " & _
                 "loaded from this Collection, Will be nothing if not loaded as a child!"), _
     ForeignKeyTable("tblBondTypeForfeitureRealizationSchedule", "BondTypeID", "tblBondTypeForfeitureRealizationSchedule", "BondTypeID", ParentLink:=True, CascadeSave:=True), _
     Bindable(False), _
     ListBindable(False), _
     Browsable(False), _
     Category("ForeignKeyParent")> _
    Public Overridable Property ParentBondType() As cBondType
        Get
            ' Nothing is loaded here on demand. The value is Nothing unless a caller has set
            ' it.
            Return _FKP_BondType
        End Get
        Set(ByVal value As cBondType)
            _FKP_BondType = value
        End Set
    End Property

#End Region

#Region "Disposal"
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base class is disposed first, and the parent and global references are dropped
        ' after it.
        MyBase.Dispose(disposing)
        _FKP_BondType = Nothing
        _GlobalClass = Nothing
    End Sub
#End Region

End Class
