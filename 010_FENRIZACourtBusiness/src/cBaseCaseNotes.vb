Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' -----------------------------------------------------------------------------
''' Project	 : CourtDataLayer
''' Class	 : cBaseCaseNotes
''' -----------------------------------------------------------------------------
''' <summary>
''' Generated Base Collection Class for tblCaseNote information -
''' Collection of cCaseNote objects for tblCaseNote Table - Stores notes (with permissions to view) per case.
''' </summary>
''' <remarks>
''' This class holds the list of cCaseNote that are loaded via standard 
''' filters, you can either connect this directly to any grid and read from it (populating the cCaseNote as you go), 
''' or access the List procity directly.
''' </remarks>	
<FENRIZATableInfo("tblCaseNote", "Stores notes (with permissions to view) per case.", _
            FENRIZATableInfo.eClassType.Collection, FENRIZATableInfo.eCollectionOrItem.Collection, _
            ExcludeAudit:=False, _
            ExcludeModify:=False, _
            SingleClassName:="cCaseNote", _
            CollectionClassName:="cCaseNotes", _
            HasGlobalPointer:=True, _
            IsAdminClass:=False, _
            IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cCaseNote objects for tblCaseNote Table - Stores notes (with permissions to view) per case.")> _
<Serializable()> _
Public MustInherit Class cBaseCaseNotes
    Inherits FENRIZABaseClassCollection(Of cCaseNote)

#Region " Properties "
    ''' <summary>
    ''' Stays Nothing unless the constructor got a non-shared global. Read through GlobalClass,
    ''' not this field, so the shared fallback applies.
    ''' </summary>
    Protected Shadows _GlobalClass As cGlobal = Nothing
    Public Shadows ReadOnly Property GlobalClass() As cGlobal
        Get
            ' An instance-specific global wins. Without one every collection uses the same
            ' shared global.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property
#End Region

#Region " FK Parent Object Declarations "
    Protected _FKP_CaseDocket As cCaseDocket = Nothing
    Protected _FKP_Case As cCase = Nothing
#End Region

#Region " Constructors "

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Only a global distinct from the shared one is kept, so passing Nothing or the shared
        ' global leaves _GlobalClass empty and GlobalClass falls back to the shared instance.
        If Not (pGlobal Is Nothing OrElse pGlobal Is CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
        ' The database field is set only when pDB is neither Nothing nor the shared database.
        ' Otherwise whatever the base constructor set up stays in place.
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        'Use Database specified
        Init()
    End Sub

    ''' <summary>
    ''' With no arguments the base defaults apply, and GlobalClass returns the shared global.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

#End Region

#Region " Loading Methods "

#Region " Indexes Based Loads "

#Region " IX_tblCaseNote_CaseID "
    ''' <summary>
    ''' Load a collection based on the IX_tblCaseNote_CaseID index on the CaseID column
    ''' </summary>
    ''' <param name="pCaseID"></param>
    ''' <remarks></remarks>		
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    <IndexInfoItem("IX_tblCaseNote_CaseID", "", False, False, False, "tblCaseNote", "CaseID" _
        )> _
    <System.ComponentModel.Description("Load a collection based on the IX_tblCaseNote_CaseID index on the CaseID column")> _
    Public Overridable Overloads Function LoadByCaseID(ByVal pCaseID As Integer) As Integer
        ' WITH (NOLOCK) is a SQL Server hint, so rows from uncommitted transactions can be
        ' loaded. The column list and table name come from this class and are concatenated,
        ' while the filter value goes in only as a parameter.
        Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
                               "WHERE CaseID = @CaseID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
        cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
        ' Whatever Load returns for this command is passed back unchanged.
        LoadByCaseID = Me.Load(cmd)
        cmd.Dispose()
    End Function
#End Region

#Region " IX_tblCaseNote_CaseDocketID "
    ''' <summary>
    ''' Load a collection based on the IX_tblCaseNote_CaseDocketID index on the CaseDocketID column
    ''' </summary>
    ''' <param name="pCaseDocketID"></param>
    ''' <remarks></remarks>		
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    <IndexInfoItem("IX_tblCaseNote_CaseDocketID", "", False, False, False, "tblCaseNote", "CaseDocketID" _
        )> _
    <System.ComponentModel.Description("Load a collection based on the IX_tblCaseNote_CaseDocketID index on the CaseDocketID column")> _
    Public Overridable Overloads Function LoadByCaseDocketID(ByVal pCaseDocketID As Integer) As Integer
        ' Same pattern as LoadByCaseID, including the NOLOCK read. Only the filter column and
        ' parameter differ.
        Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
                               "WHERE CaseDocketID = @CaseDocketID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
        cmd.Parameters.Add(_DB.Param("@CaseDocketID", pCaseDocketID))
        LoadByCaseDocketID = Me.Load(cmd)
        cmd.Dispose()
    End Function
#End Region

    ''' <summary>
    ''' Load a collection based on the PK_tblCaseNote index on the CaseNoteID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCaseNoteID"></param>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    <IndexInfoItem("PK_tblCaseNote", "", True, True, True, "tblCaseNote", "CaseNoteID" _
        )> _
    <System.ComponentModel.Description("Load a collection based on the PK_tblCaseNote index on the CaseNoteID column (PRIMARY KEY)")> _
    Public Overridable Overloads Function LoadByCaseNoteID(ByVal pCaseNoteID As Integer) As Integer
        'get record
        Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
                               "WHERE CaseNoteID = @CaseNoteID"
        ' CaseNoteID is the primary key, so at most one row can match. The result still goes
        ' through the collection Load.
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
        cmd.Parameters.Add(_DB.Param("@CaseNoteID", pCaseNoteID))
        LoadByCaseNoteID = Me.Load(cmd)
        cmd.Dispose()
    End Function

#End Region

#Region " Indexes Based Load FirstOrDefaults "

    ''' <summary>
    ''' Get an object in this collection based on the PK_tblCaseNote index on the CaseNoteID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCaseNoteID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>		
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblCaseNote index on the CaseNoteID column (PRIMARY KEY)")> _
        Public Overridable Overloads Function GetByCaseNoteID(ByVal pCaseNoteID As Integer) As cCaseNote
        ' This searches only what is already in memory and never queries the database. It
        ' returns Nothing when nothing has been loaded or no note matches.
        Return (From x As cCaseNote In Me _
            Where x.CaseNoteID = pCaseNoteID).FirstOrDefault
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCaseNote_CaseID index on the CaseID column
    ''' </summary>
    ''' <param name="pCaseID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>		
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseNote_CaseID index on the CaseID column")> _
        Public Overridable Overloads Function GetByCaseID(ByVal pCaseID As Integer) As cCaseNote
        ' A case can have many notes, so this returns only the first match in collection
        ' order. Nothing is returned if there is no match.
        Return (From x As cCaseNote In Me _
            Where x.CaseID = pCaseID).FirstOrDefault
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCaseNote_CaseDocketID index on the CaseDocketID column
    ''' </summary>
    ''' <param name="pCaseDocketID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>		
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseNote_CaseDocketID index on the CaseDocketID column")> _
        Public Overridable Overloads Function GetByCaseDocketID(ByVal pCaseDocketID As Integer) As cCaseNote
        ' Several notes can share a docket, so only the first loaded match is returned.
        ' Nothing is returned if there is no match.
        Return (From x As cCaseNote In Me _
            Where x.CaseDocketID = pCaseDocketID).FirstOrDefault
    End Function

#End Region

#End Region

#Region " FK Parent Item Objects "

    ''' <summary>
    ''' Returns a Single cCaseDocket Item from tblCaseDocket (Links dockets to cases and stores other docket information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ForeignKeyTable("tblCaseNote", "CaseDocketID", "tblCaseNote", "CaseDocketID", ParentLink:=True, CascadeSave:=True)> _
    <System.ComponentModel.Bindable(False), _
     System.ComponentModel.ListBindable(False), _
     System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Returns a Single cCaseDocket Item from tblCaseDocket (Links dockets to cases and stores other docket information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentCaseDocket() As cCaseDocket
        Get
            ' Nothing is loaded here. The value stays Nothing until a caller assigns it, for
            ' example when this collection is loaded as a child of a docket.
            Return _FKP_CaseDocket
        End Get
        Set(ByVal value As cCaseDocket)
            ' The value is stored without being checked against the CaseDocketID of the notes
            ' held.
            _FKP_CaseDocket = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <ForeignKeyTable("tblCaseNote", "CaseID", "tblCaseNote", "CaseID", ParentLink:=True, CascadeSave:=True)> _
    <System.ComponentModel.Bindable(False), _
     System.ComponentModel.ListBindable(False), _
     System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentCase() As cCase
        Get
            ' Like ParentCaseDocket, this is Nothing unless a caller has set it.
            Return _FKP_Case
        End Get
        Set(ByVal value As cCase)
            ' The value is stored without being checked against the CaseID of the notes held.
            _FKP_Case = value
        End Set
    End Property

#End Region

#Region "Dispose Method "

    ''' <summary>
    ''' Dispose of this object's resources.
    ''' </summary>
    ''' <param name="disposing">A boolean value indicating whether or not to dispose managed resources.</param>
    ''' <remarks>Since this is a Class that can contain other objects we need to ensure they all get disposed.</remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base collection is disposed first, then the references are cleared.
        MyBase.Dispose(disposing)
        'Now dispose of our objects
        _FKP_CaseDocket = Nothing
        ' Parent objects are only dereferenced, not disposed, so whoever supplied them still
        ' owns their lifetime.
        _FKP_Case = Nothing
        'dereference global
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
