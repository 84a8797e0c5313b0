Imports System.Data.SqlClient
Imports FENRIZA.Utilities
Imports FENRIZA.SharedRemoting

'''<summary>
''' <pre>Collection Class:		cCourtTypePresentations
''' Inherits From:		FENRIZABaseClassCollection(Of cCourtTypePresentation)
''' Document File:		
''' DB Table:			tblCourtTypePresentation
''' Primary Key(s):		CourtTypePresentationID     
''' Display Name:		tblCourtTypePresentation
''' Display Description:	Used for Various Court Type Related Specific Settings on Display and Presentation of data
''' 
'''</pre>
'''</summary>
<Serializable()> _
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCourtTypePresentation", "Used for Various Court Type Related Specific Settings on Display and Presentation of data", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Table, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCourtTypePresentation", CollectionClassName:="cCourtTypePresentations", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cCourtTypePresentation objects for tblCourtTypePresentation Table - Used for Various Court Type Related Specific Settings on Display and Presentation of data")> _
Public MustInherit Class cBaseCourtTypePresentations
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cCourtTypePresentation)

#Region " Base Class Business and Overrides (Do Not Modify! - Do Not Remove! - Do Not Delete! ) "

    ''' <summary>
    ''' Nothing means the shared global is used. See GlobalClass.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing


    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The shared global is read again on each call while no instance global is set, so
            ' a later change to CourtDataLayer.GlobalsShared shows up here.
            If _GlobalClass Is Nothing Then
                Return CourtDataLayer.GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

    ''' <summary>
    ''' This is the parent court type, set through ParentCourtType and cleared in Dispose.
    ''' </summary>
    Protected _FKP_CourtType As cCourtType = Nothing
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A global is kept only when it is given and differs from the shared one; Nothing or
        ' the shared instance leaves the field empty, so GlobalClass falls back to
        ' CourtDataLayer.GlobalsShared.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' The database goes into _DB_ only when it is given and differs from the shared one.
        ' The same pDB has already been passed to the base constructor above.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs after both fields are assigned, so it sees this instance's own global and
        ' database rather than the defaults.
        Call Init()
    End Sub

    ''' <summary>
    ''' This constructor sets no instance global or database, so GlobalClass uses the shared
    ''' global. The base class decides the database.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Call Init()
    End Sub

#End Region

#Region " tblCourtTypePresentation "

#Region "Required - Auto Generated - Load By Key / Unique Index  Methods The Invoking Objects _DB.Databasename Parent DBInstance is used.  PART of FENRIZA Templates"

    '''<summary>
    ''' Primary Key(s):		CourtTypePresentationID
    '''</summary>
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblCourtTypePresentation", "", True, True, True, "tblCourtTypePresentation", "CourtTypePresentationID")> _
    <System.ComponentModel.Description("Load a collection based on the PK_tblCourtTypePresentation index on the CourtTypePresentationID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCourtTypePresentationID(ByVal pCourtTypePresentationID As Integer) As Integer
        ' WITH (NOLOCK) lets SQL Server return rows that are not yet committed. The ID goes in
        ' as a parameter and is never concatenated into the SQL text. The column list and
        ' table name come from the class itself.
        Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtTypePresentationID = @CourtTypePresentationID"
        Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
        cmd.Parameters.Add(MyBase._DB.Param("@CourtTypePresentationID", pCourtTypePresentationID))
        ' The method returns whatever Load reports for this command.
        Dim count As Integer
        Try
            count = Load(cmd)
        Finally
            ' The command is disposed once Load returns or throws, before the count is handed back.
            cmd.Dispose()
        End Try
        Return count
    End Function

#End Region

#Region "Required - Auto Generated - Load By Index Methods (Does not have a Unique Index) The Invoking Objects _DB.Databasename Parent DBInstance is used.  PART of FENRIZA Templates"

    '''<summary>
    ''' This method performs a select on the (Non-Unique) Index IX_tblCourtTypePresentation_CourtTypeID and if found loads the objects of this collection with the found items.
    ''' The Index contains the following column(s):		CourtTypeID
    '''</summary>
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCourtTypePresentation_CourtTypeID", "", False, False, False, "tblCourtTypePresentation", "CourtTypeID")> _
    <System.ComponentModel.Description("Load a collection based on the IX_tblCourtTypePresentation_CourtTypeID index on the CourtTypeID column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCourtTypeID(ByVal pCourtTypeID As Integer) As Integer
        Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"
        Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
        cmd.Parameters.Add(MyBase._DB.Param("@CourtTypeID", pCourtTypeID))
        Dim count As Integer
        Try
            count = Load(cmd)
        Finally
            cmd.Dispose()
        End Try
        Return count
    End Function
    '''<summary>
    ''' This method performs a select on the (Non-Unique) Index IX_tblCourtTypePresentation_CaseTypeID and if found loads the objects of this collection with the found items.
    ''' The Index contains the following column(s):		CaseTypeID
    '''</summary>
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCourtTypePresentation_CaseTypeID", "", False, False, False, "tblCourtTypePresentation", "CaseTypeID")> _
    <System.ComponentModel.Description("Load a collection based on the IX_tblCourtTypePresentation_CaseTypeID index on the CaseTypeID column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseTypeID(ByVal pCaseTypeID As Integer) As Integer
        Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseTypeID = @CaseTypeID"
        Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
        cmd.Parameters.Add(MyBase._DB.Param("@CaseTypeID", pCaseTypeID))
        Dim count As Integer
        Try
            count = Load(cmd)
        Finally
            cmd.Dispose()
        End Try
        Return count
    End Function
    '''<summary>
    ''' This method performs a select on the (Non-Unique) Index IX_tblCourtTypePresentation_CourtTypeID_CaseTypeID and if found loads the objects of this collection with the found items.
    ''' The Index contains the following column(s):		CourtTypeID,		CaseTypeID
    '''</summary>
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCourtTypePresentation_CourtTypeID_CaseTypeID", "", False, False, False, "tblCourtTypePresentation", "CourtTypeID,CaseTypeID")> _
    <System.ComponentModel.Description("Load a collection based on the IX_tblCourtTypePresentation_CourtTypeID_CaseTypeID index on the CourtTypeID,CaseTypeID columns")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCourtTypeIDCaseTypeID(ByVal pCourtTypeID As Integer, ByVal pCaseTypeID As Integer) As Integer
        ' Both columns must match. Passing the same IDs to LoadByCourtTypeID and
        ' LoadByCaseTypeID separately would return two wider sets, not their intersection.
        Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID AND CaseTypeID = @CaseTypeID"
        Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(sql)
        cmd.Parameters.Add(MyBase._DB.Param("@CourtTypeID", pCourtTypeID))
        cmd.Parameters.Add(MyBase._DB.Param("@CaseTypeID", pCaseTypeID))
        Dim count As Integer
        Try
            count = Load(cmd)
        Finally
            cmd.Dispose()
        End Try
        Return count
    End Function

#End Region

#Region "Required - Auto Generated - Item Get By Key / Unique Index Methods The Invoking Objects _DB.Databasename Parent DBInstance is used.  PART of FENRIZA Templates "


    '''<summary>
    ''' This method returns the first object found with the specified value(s).
    ''' The Index contains the following columns:		CourtTypePresentationID
    '''</summary>
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblCourtTypePresentation index on the CourtTypePresentationID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCourtTypePresentationID(ByVal pCourtTypePresentationID As Integer) As cCourtTypePresentation
        ' This searches only items already in this collection and does not query the database.
        ' It returns Nothing when no loaded item has the ID.
        Return Me.Where(Function(x) x.CourtTypePresentationID = pCourtTypePresentationID).FirstOrDefault()
    End Function

#End Region

#Region "Required - Auto Generated - Item Get By Index Methods (Index does not have a Unique Requirement) The Invoking Objects _DB.Databasename Parent DBInstance is used.  PART of FENRIZA Templates "

    '''<summary>
    ''' This method returns If a item is found with the following index where the column values matched the specified values.
    ''' The Index contains the following columns:		CourtTypeID
    '''</summary>
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCourtTypePresentation_CourtTypeID index on the CourtTypeID column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCourtTypeID(ByVal pCourtTypeID As Integer) As cCourtTypePresentation
        ' CourtTypeID is not unique, so several loaded items can match. Only the first in
        ' collection order is returned, and Nothing is returned when none match.
        Return Me.Where(Function(x) x.CourtTypeID = pCourtTypeID).FirstOrDefault()
    End Function
    '''<summary>
    ''' This method returns If a item is found with the following index where the column values matched the specified values.
    ''' The Index contains the following columns:		CaseTypeID
    '''</summary>
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCourtTypePresentation_CaseTypeID index on the CaseTypeID column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseTypeID(ByVal pCaseTypeID As Integer) As cCourtTypePresentation
        ' CaseTypeID is not unique either. The first loaded match in collection order wins,
        ' and Nothing is returned on no match.
        Return Me.Where(Function(x) x.CaseTypeID = pCaseTypeID).FirstOrDefault()
    End Function
    '''<summary>
    ''' This method returns If a item is found with the following index where the column values matched the specified values.
    ''' The Index contains the following columns:		CourtTypeID,		CaseTypeID
    '''</summary>
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCourtTypePresentation_CourtTypeID_CaseTypeID index on the CourtTypeID,CaseTypeID columns")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCourtTypeIDCaseTypeID(ByVal pCourtTypeID As Integer, ByVal pCaseTypeID As Integer) As cCourtTypePresentation
        ' An item matches only when both IDs are equal. The first such item in collection
        ' order is returned, or Nothing if none match.
        Return Me.Where(Function(x) x.CourtTypeID = pCourtTypeID AndAlso x.CaseTypeID = pCaseTypeID).FirstOrDefault()
    End Function

#End Region

#End Region

#Region " Navigation Properties / Methods "


#Region "FK Parent Navigation Property"

    '''<summary>
    ''' Returns a Single cCourtType Item from tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    '''</summary>
    <System.ComponentModel.Description("Returns a Single cCourtType Item from tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCourtTypePresentation", "CourtTypeID", "tblCourtTypePresentation", "CourtTypeID", ParentLink:=True, CascadeSave:=True)> _
    <System.ComponentModel.Browsable(False)> _
     <System.ComponentModel.Bindable(False)> _
     <System.ComponentModel.ListBindable(False)> _
     <System.ComponentModel.Category("ForeignKeyParent")> _
     Public Overridable Property ParentCourtType() As cCourtType
        Get
            ' This stays Nothing unless a caller or a parent load sets it. Reading it never
            ' loads the court type.
            Return _FKP_CourtType
        End Get
        Set(ByVal value As cCourtType)
            _FKP_CourtType = value
        End Set
    End Property

#End Region

#End Region

#Region " Dispose / Finalize Methods "


    ''' <summary>
    ''' The base class is disposed first, then the references held here are released.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        _FKP_CourtType = Nothing

        ' After disposal, GlobalClass returns the shared global again, because this field is
        ' now Nothing.
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
