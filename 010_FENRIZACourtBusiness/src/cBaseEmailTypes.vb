' Defines the generated base collection of email type records, which keeps an optional database
' and cGlobal instance of its own. The constructors store each one only when it differs from the
' shared default, and then call Init. LoadByEmailTypeID queries the table by primary key and
' passes the command to Load. GetByEmailTypeID searches only items already held in memory. Dispose
' runs the base disposal and then drops the global reference.
Imports FENRIZA.SharedRemoting.Attributes

<FENRIZATableInfo("tblEmailType", "(tblEmailType table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Collection, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cEmailType", CollectionClassName:="cEmailTypes", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> <Serializable> _
<System.ComponentModel.Description("Collection of cEmailType objects for tblEmailType Table - (tblEmailType table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseEmailTypes : Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cEmailType)
    ' Global Class Reference
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Returns GlobalsShared unless the constructor stored a different cGlobal.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass Is Nothing Then
                Return GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="pDB">The FENRIZADataBase used for data accessing</param>
    ''' <param name="pGlobal">An instance of cGlobal</param>
    ''' <remarks>If possible, Define both Global Modules</remarks>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        _GlobalClass = Nothing
        ' A Nothing pGlobal, or one that is the same object as GlobalsShared, leaves _GlobalClass
        ' as Nothing, so GlobalClass returns the shared instance.
        If Not pGlobal Is Nothing Then
            If pGlobal IsNot GlobalsShared Then
                _GlobalClass = pGlobal
            End If
        End If
        ' _DB_ is assigned only when pDB is neither DataBaseShared nor Nothing.
        If Not pDB Is DataBaseShared Then
            If Not pDB Is Nothing Then
                _DB_ = pDB                              ' Set the _DB_ Instance
            End If
        End If
        ' Init runs last, after both references are settled.
        Init()
    End Sub
    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()
        MyBase.New()
        _GlobalClass = Nothing
        Init()
    End Sub


#Region "IndexLoad Methods"
    ''' <summary>
    ''' Load a collection based on the PK_tblEmailType index on the EmailTypeID column (PRIMARY KEY)
    ''' </summary>
    ''' <returns>Integer</returns>
    <IndexInfoItem("PK_tblEmailType", "", True, True, True, "tblEmailType", "EmailTypeID")> _
    <System.ComponentModel.Description("Load a collection based on the PK_tblEmailType index on the EmailTypeID column (PRIMARY KEY)")> <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByEmailTypeID(ByVal pEmailTypeID As Integer) As Integer
        ' The ID is bound as a parameter rather than concatenated into the SQL. NOLOCK reads
        ' without waiting on locks, so uncommitted rows may be returned.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) " _
                & "WHERE EmailTypeID = @EmailTypeID"
        Dim objCmd As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
        objCmd.Parameters.Add(_DB.Param("@EmailTypeID", pEmailTypeID))
        ' The command is disposed after Load returns, and Load's integer result is passed back
        ' unchanged.
        Dim result As Integer = Load(objCmd)
        objCmd.Dispose()
        Return result
    End Function
#End Region

#Region "IndexGetBy Methods"
    ''' <summary>
    ''' Get an object in this collection based on the PK_tblEmailType index on the EmailTypeID column (PRIMARY KEY)
    ''' </summary>
    ''' <returns>cEmailType</returns>
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblEmailType index on the EmailTypeID column (PRIMARY KEY)")> <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByEmailTypeID(ByVal pEmailTypeID As Integer) As cEmailType
        ' No database query is made here. For example, a collection holding IDs 3 and 5 returns
        ' Nothing for GetByEmailTypeID(7).
        Return (From x In Me Where x.EmailTypeID = pEmailTypeID).FirstOrDefault
    End Function
#End Region

#Region "Dispose Code"
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        ' The global reference is cleared only after the base class has finished disposing.
        _GlobalClass = Nothing
    End Sub
#End Region

End Class
