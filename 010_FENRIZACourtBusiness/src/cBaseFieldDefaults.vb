' Defines an abstract, serializable collection of cFieldDefault items read from tblFieldDefault.
' Each LoadBy method builds a SELECT over the table's column list, binds its arguments as command
' parameters, hands the command to the inherited Load and returns Load's integer result. The GetBy
' methods never touch the database: they search only the items already in the collection, so a
' matching LoadBy call has to run first. Both the database pointer and the cGlobal pointer are
' kept per instance only when they differ from the shared ones in CourtDataLayer; otherwise the
' shared ones are used.
Option Strict On
Option Explicit On
Option Infer Off

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<System.Serializable(), _
 FENRIZATableInfo("tblFieldDefault", _
 "Contains Default Values for fields, Lookups, links, and basically describes the behavior of various fields within the database.", _
 FENRIZATableInfo.eClassType.BusinessObject, _
 FENRIZATableInfo.eCollectionOrItem.CollectionIncludeItem, _
 ExcludeAudit:=False, _
 ExcludeModify:=False, _
 SingleClassName:="cFieldDefault", _
 CollectionClassName:="cFieldDefaults", _
 HasGlobalPointer:=True, _
 IsAdminClass:=True, _
 IsSettingsClass:=False), _
 System.ComponentModel.Description("Collection of cFieldDefault objects for tblFieldDefault Table - Contains Default Values for fields, Lookups, links, and basically describes the behavior of various fields within the database.")> _
Public MustInherit Class cBaseFieldDefaults
    Inherits FENRIZABaseClassCollection(Of cFieldDefault)

#Region "Properties and Variables"

    ''' <summary>
    ''' Set only when the constructor receives a cGlobal other than the shared one; while it is
    ''' Nothing, GlobalClass falls back to the shared instance.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A per-instance global wins; otherwise the shared global is returned, which can
            ' itself be Nothing.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            'Simply returns our SHARED global classes.
            '***Classes calling this property should HANDLE that this might be returning nothing.
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property

#End Region

#Region " Constructors "

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        'global will be nothing by default if i set it
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' The shared database, or Nothing, leaves _DB_ as the base constructor set it, so a
        ' private pointer is stored only for a distinct database.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            'since i should never be creating a new DB pointer just to get to the Global class I shouldn't have to use Global._GlobalDB|
            _DB_ = pDB
        End If
        ' Init runs last, after both the global and database pointers are settled.
        Init()
    End Sub

    ''' <summary>
    ''' No global or database is given here, so GlobalClass always resolves to the shared global for
    ''' this instance until disposal.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

#End Region

#Region " Loading Procedures "

#Region " LoadBy multi-Index Functions "

    ''' <summary>
    ''' Load a collection based on the PK_tblFieldDefault index on the FieldDefaultID column (PRIMARY KEY)
    ''' </summary>
    <IndexInfoItem("PK_tblFieldDefault", "", True, True, True, "tblFieldDefault", "FieldDefaultID"), _
     System.ComponentModel.Description("Load a collection based on the PK_tblFieldDefault index on the FieldDefaultID column (PRIMARY KEY)"), _
     System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByFieldDefaultID( _
    ByVal pFieldDefaultID As Int32 _
    ) As Integer

        ' Column list and table name come from the class itself, while the key value travels as a
        ' parameter rather than being concatenated into the text. The NOLOCK hint lets the read
        ' proceed without waiting on row locks, at the cost of possibly seeing uncommitted rows.
        Dim SQLStr As String = "SELECT " & GetCSVListofDBFields() & _
        " FROM " & GetTableName & _
        " WITH (NOLOCK) WHERE FieldDefaultID = @FieldDefaultID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLStr)

        cmd.Parameters.Add(_DB.Param("@FieldDefaultID", pFieldDefaultID))

        ' The integer is whatever the inherited Load returns for this command; the function only
        ' passes it through.
        LoadByFieldDefaultID = Load(cmd)

        ' The command is disposed only after Load has finished with it.
        cmd.Dispose()

    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblFieldDefault_FieldName_FieldTableName index on the FieldName,FieldTableName columns
    ''' </summary>
    <IndexInfoItem("IX_tblFieldDefault_FieldName_FieldTableName", "", False, False, False, "tblFieldDefault", "FieldName,FieldTableName"), _
     System.ComponentModel.Description("Load a collection based on the IX_tblFieldDefault_FieldName_FieldTableName index on the FieldName,FieldTableName columns"), _
     System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByFieldNameFieldTableName( _
    ByVal pFieldName As String, _
    ByVal pFieldTableName As String _
    ) As Integer

        ' Both columns must match for a row to load; a name found under a different table name is
        ' not returned.
        Dim SQLStr As String = "SELECT " & GetCSVListofDBFields() & _
        " FROM " & GetTableName & _
        " WITH (NOLOCK) WHERE FieldName = @FieldName AND FieldTableName = @FieldTableName"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLStr)

        cmd.Parameters.Add(_DB.Param("@FieldName", pFieldName))
        cmd.Parameters.Add(_DB.Param("@FieldTableName", pFieldTableName))

        LoadByFieldNameFieldTableName = Load(cmd)

        cmd.Dispose()

    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblFieldDefault_FieldTableName index on the FieldTableName column
    ''' </summary>
    <IndexInfoItem("IX_tblFieldDefault_FieldTableName", "", False, False, False, "tblFieldDefault", "FieldTableName"), _
     System.ComponentModel.Description("Load a collection based on the IX_tblFieldDefault_FieldTableName index on the FieldTableName column"), _
     System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByFieldTableName( _
    ByVal pFieldTableName As String _
    ) As Integer

        ' Every row carrying this table name is selected, so one call can fill the collection with
        ' many field defaults.
        Dim SQLStr As String = "SELECT " & GetCSVListofDBFields() & _
        " FROM " & GetTableName & _
        " WITH (NOLOCK) WHERE FieldTableName = @FieldTableName"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLStr)

        cmd.Parameters.Add(_DB.Param("@FieldTableName", pFieldTableName))

        LoadByFieldTableName = Load(cmd)

        cmd.Dispose()

    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblFieldDefault_FieldIdentifier index on the FieldIdentifier column
    ''' </summary>
    <IndexInfoItem("IX_tblFieldDefault_FieldIdentifier", "", False, False, False, "tblFieldDefault", "FieldIdentifier"), _
     System.ComponentModel.Description("Load a collection based on the IX_tblFieldDefault_FieldIdentifier index on the FieldIdentifier column"), _
     System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByFieldIdentifier( _
    ByVal pFieldIdentifier As Int32 _
    ) As Integer

        Dim SQLStr As String = "SELECT " & GetCSVListofDBFields() & _
        " FROM " & GetTableName & _
        " WITH (NOLOCK) WHERE FieldIdentifier = @FieldIdentifier"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQLStr)

        cmd.Parameters.Add(_DB.Param("@FieldIdentifier", pFieldIdentifier))

        LoadByFieldIdentifier = Load(cmd)

        cmd.Dispose()

    End Function


#End Region

#Region " GetBy multi-Index Functions "

    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblFieldDefault index on the FieldDefaultID column (PRIMARY KEY)"), _
     System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByFieldDefaultID(ByVal pFieldDefaultID As Int32) As cFieldDefault
        ' Searches the loaded items in enumeration order and returns the first match, or Nothing
        ' when none matches or the collection is empty.
        GetByFieldDefaultID = (From one In Me Where one.FieldDefaultID = pFieldDefaultID).FirstOrDefault()
    End Function

    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblFieldDefault_FieldName_FieldTableName index on the FieldName,FieldTableName columns"), _
     System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByFieldNameFieldTableName(ByVal pFieldName As String, ByVal pFieldTableName As String) As cFieldDefault
        ' With the default binary Option Compare, the VB = operator compares case-sensitively
        ' here, so "Name" does not match "name" even if the database query would.
        GetByFieldNameFieldTableName = (From one In Me Where one.FieldName = pFieldName AndAlso one.FieldTableName = pFieldTableName).FirstOrDefault()
    End Function

    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblFieldDefault_FieldTableName index on the FieldTableName column"), _
     System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByFieldTableName(ByVal pFieldTableName As String) As cFieldDefault
        ' Several items can share a table name, and only the first is returned; after
        ' LoadByFieldTableName fills the collection with three rows for one table, this yields
        ' just the first of those three.
        GetByFieldTableName = (From one In Me Where one.FieldTableName = pFieldTableName).FirstOrDefault()
    End Function

    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblFieldDefault_FieldIdentifier index on the FieldIdentifier column"), _
     System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByFieldIdentifier(ByVal pFieldIdentifier As Int32) As cFieldDefault
        ' Like the other GetBy methods, this finds nothing unless a load has already brought the
        ' item into the collection.
        GetByFieldIdentifier = (From one In Me Where one.FieldIdentifier = pFieldIdentifier).FirstOrDefault()
    End Function

#End Region

#End Region

    ''' <summary>
    ''' The base class is disposed first, then the per-instance global is cleared, so GlobalClass
    ''' falls back to the shared global afterwards.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
