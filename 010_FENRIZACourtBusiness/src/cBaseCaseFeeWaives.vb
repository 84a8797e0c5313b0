Imports System.Data.Common
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


'''-----------------------------------------------------------------------------
''' <summary>
''' Collection of cCaseFeeWaive objects for tblCaseFeeWaive Table - Stores information on the portions of the casefee that have been waived.
''' </summary>
''' <remarks>Do NOT modify this class, it shold be used AS IS</remarks> 
<FENRIZATableInfo("tblCaseFeeWaive", "Stores information on the portions of the casefee that have been waived.", FENRIZATableInfo.eClassType.DBTable, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseFeeWaive", CollectionClassName:="cCaseFeeWaives", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), Serializable(), _
 Description("Collection of cCaseFeeWaive objects for tblCaseFeeWaive Table - Stores information on the portions of the casefee that have been waived.")>  _
Public MustInherit Class cBaseCaseFeeWaives
    Inherits FENRIZABaseClassCollection(Of cCaseFeeWaive)
    
#Region " Standard Properties "

    '''<summary>
    ''' Holds the global object for this class
    ''' </summary>
    ''' <remarks>There should be no modification to this class in any way!</remarks> 
    Protected _GlobalClass As cGlobal = Nothing
    '''<summary>
    ''' Holds the global object for this class
    ''' </summary>
    ''' <remarks>There should be no modification to this class in any way!</remarks> 
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' With no global passed to the constructor, every read returns the shared global.
            If Not (_GlobalClass Is Nothing) Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property
#End Region
    '''<summary>
    ''' Public Constructor that allows passing of database object and global (optional) object
    ''' </summary>
    ''' <remarks>There should be no modification to this class in any way!</remarks> 
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' The global is stored only when it is non-null and not the shared instance, so
        ' GlobalClass falls back to the shared one otherwise. It is set before Init runs, so
        ' Init already sees the override.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal  'must be first!!!
        ' Only a non-null database other than the shared one is stored here; otherwise the
        ' field keeps whatever the base constructor set.
        If (Not (pDB Is CourtDataLayer.DataBaseShared) AndAlso Not (pDB Is Nothing)) Then
            Me._DB_ = pDB
        End If
        ' Init runs after the global and database fields are assigned, so it can use both.
        Me.Init()
    End Sub
    
    '''<summary>
    ''' Public Constructor
    ''' </summary>
    ''' <remarks>There should be no modification to this class in any way!</remarks> 
    Public Sub New()
        MyBase.New()
        ' No global or database is passed, so GlobalClass always returns the shared global for
        ' this instance.
        Me.Init()
    End Sub
    

    '''<summary>
    ''' Loads this collection based on a specific index defined on the table
    ''' </summary>
    ''' <param name="pCaseFeeWaiveID">Type: int.  Part of the index that is not defined as Unique.</param>
    '''<remarks>There should be no modification to this function in any way!</remarks> 
    <Description("Load a collection based on the PK_tblCaseFeeWaive index on the CaseFeeWaiveID column (PRIMARY KEY)"), _
     Category("IndexBasedLoadBy"), _
     IndexInfoItem("PK_tblCaseFeeWaive", "", True, True, True, "tblCaseFeeWaive", "CaseFeeWaiveID")>  _
     Public Overridable Function LoadByCaseFeeWaiveID(ByVal pCaseFeeWaiveID As Integer) As Integer
        ' The table name and field list are joined into the text while the key is passed as a
        ' parameter. NOLOCK lets the read see rows from uncommitted transactions.
        Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseFeeWaiveID = @CaseFeeWaiveID"
        Dim cmd As DbCommand : cmd = Me._DB.GetCommand(sSQL)
        cmd.Parameters.Add(Me._DB.Param("@CaseFeeWaiveID", pCaseFeeWaiveID))
        ' Returns whatever Load returns. The command is disposed only after Load finishes.
        Dim iRet As Integer : iRet = Me.Load(cmd) : cmd.Dispose
        Return iRet
    End Function 
    '''<summary>
    ''' Loads this collection based on a specific index defined on the table
    ''' </summary>
    ''' <param name="pCaseFeeID">Type: int.  </param>
    '''<remarks>There should be no modification to this function in any way!</remarks> 
    <Description("Load a collection based on the IX_tblCaseFeeWaive_CaseFeeID index on the CaseFeeID column"), _
     Category("IndexBasedLoadBy"), _
     IndexInfoItem("IX_tblCaseFeeWaive_CaseFeeID", "", False, False, False, "tblCaseFeeWaive", "CaseFeeID")>  _
     Public Overridable Function LoadByCaseFeeID(ByVal pCaseFeeID As Integer) As Integer
        ' The CaseFeeID index is not unique, so this can load several rows for one fee.
        Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseFeeID = @CaseFeeID"
        Dim cmd As DbCommand : cmd = Me._DB.GetCommand(sSQL)
        cmd.Parameters.Add(Me._DB.Param("@CaseFeeID", pCaseFeeID))
        Dim iRet As Integer : iRet = Me.Load(cmd) : cmd.Dispose
        Return iRet
    End Function 
    '''<summary>
    ''' Loads this collection based on a specific index defined on the table
    ''' </summary>
    ''' <param name="pCaseFeeID">Type: int.  </param>
    ''' <param name="pWaiveReasonID">Type: int.  The waiver reason</param>
    '''<remarks>There should be no modification to this function in any way!</remarks> 
    <Description("Load a collection based on the IX_tblCaseFeeWaive_CaseFeeID_WaiveReasonID index on the CaseFeeID,WaiveReasonID columns"), _
     Category("IndexBasedLoadBy"), _
     IndexInfoItem("IX_tblCaseFeeWaive_CaseFeeID_WaiveReasonID", "", False, False, False, "tblCaseFeeWaive", "CaseFeeID,WaiveReasonID")>  _
     Public Overridable Function LoadByCaseFeeIDWaiveReasonID(ByVal pCaseFeeID As Integer, ByVal pWaiveReasonID As Integer) As Integer
        ' Both columns must match, so each row shares the fee and the waiver reason.
        Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseFeeID = @CaseFeeID AND WaiveReasonID = @WaiveReasonID"
        Dim cmd As DbCommand : cmd = Me._DB.GetCommand(sSQL)
        cmd.Parameters.Add(Me._DB.Param("@CaseFeeID", pCaseFeeID))
        cmd.Parameters.Add(Me._DB.Param("@WaiveReasonID", pWaiveReasonID))
        Dim iRet As Integer : iRet = Me.Load(cmd) : cmd.Dispose
        Return iRet
    End Function 

    '''<summary>
    ''' Gets an object in this collection based on the index
    ''' </summary>
    ''' <param name="pCaseFeeWaiveID">Type: int.</param>
    '''<remarks>There should be no modification to this function in any way!</remarks> 
    <Description("Get an object in this collection based on the PK_tblCaseFeeWaive index on the CaseFeeWaiveID column (PRIMARY KEY)"), _
     Category("IndexBasedGetBy")>  _
     Public Overridable Function GetByCaseFeeWaiveID(ByVal pCaseFeeWaiveID As Integer) As cCaseFeeWaive
        ' Searches only items already loaded in memory and does not query the database;
        ' returns Nothing when absent.
        Dim oTR As cCaseFeeWaive : oTR = Me.GetItemByFieldValue("CaseFeeWaiveID", pCaseFeeWaiveID)
        Return oTR
    End Function 
    '''<summary>
    ''' Gets an object in this collection based on the index
    ''' </summary>
    ''' <param name="pCaseFeeID">Type: int.</param>
    '''<remarks>There should be no modification to this function in any way!</remarks> 
    <Description("Get an object in this collection based on the IX_tblCaseFeeWaive_CaseFeeID index on the CaseFeeID column"), _
     Category("IndexBasedGetBy")>  _
     Public Overridable Function GetByCaseFeeID(ByVal pCaseFeeID As Integer) As cCaseFeeWaive
        ' CaseFeeID is not unique, so this returns a single item even when several waivers
        ' share the fee.
        Dim oTR As cCaseFeeWaive : oTR = Me.GetItemByFieldValue("CaseFeeID", pCaseFeeID)
        Return oTR
    End Function 
    '''<summary>
    ''' Gets an object in this collection based on the index
    ''' </summary>
    ''' <param name="pCaseFeeID">Type: int.</param>
    ''' <param name="pWaiveReasonID">Type: int. The waiver reason</param>
    '''<remarks>There should be no modification to this function in any way!</remarks> 
    <Description("Get an object in this collection based on the IX_tblCaseFeeWaive_CaseFeeID_WaiveReasonID index on the CaseFeeID,WaiveReasonID columns"), _
     Category("IndexBasedGetBy")>  _
     Public Overridable Function GetByCaseFeeIDWaiveReasonID(ByVal pCaseFeeID As Integer, ByVal pWaiveReasonID As Integer) As cCaseFeeWaive
        'Adaptive searching handles larger collections
        Dim oTR As cCaseFeeWaive
        
        ' Collections under 25 items are scanned directly by property, returning the first
        ' match in enumeration order; 25 or more go through GetItemByFieldsValues. Both paths
        ' return Nothing when no item matches both values.
        If (Me.Count <  25) Then 
            For Each oTR In Me
                If (oTR.CaseFeeID = pCaseFeeID AndAlso oTR.WaiveReasonID = pWaiveReasonID) Then Return oTR
            Next
        Else
            ' FieldNames and ValuesForFields are matched by position, so both arrays must keep
            ' the same order and length.
            Dim FieldNames As String() = {"CaseFeeID", "WaiveReasonID"}
            Dim ValuesForFields As Object() = {pCaseFeeID, pWaiveReasonID}
            oTR = Me.GetItemByFieldsValues(FieldNames, ValuesForFields)
            Return oTR
        End If
        ' Reached only on the small-collection path when no item matched.
        Return Nothing
    End Function 

#Region " Foreign Key Utility Functions "
    
    ''' <summary>
    ''' Stays Nothing unless a caller sets ParentCaseFee, for example when this collection is
    ''' loaded as a child.
    ''' </summary>
    Protected _FKP_CaseFee As cCaseFee = Nothing
    <Browsable(False), Bindable(False), ListBindable(False), Description("Returns a Single cCaseFee Item from tblCaseFee (Links fees to cases and stores other case fee calculation information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), Category("ForeignKeyParent"), _
     ForeignKeyTable("tblCaseFeeWaive", "CaseFeeID", "tblCaseFeeWaive", "CaseFeeID", ParentLink:=True, CascadeSave:=True)>  _
    Public Overridable Property ParentCaseFee() As cCaseFee
        Get
            Return Me._FKP_CaseFee
        End Get
        Set
            Me._FKP_CaseFee = Value
        End Set
    End Property


#End Region

#Region " Disposable Pattern "

    '''<summary>
    ''' The disposable pattern used to help clean up class level variables that can be destroyed as this class is removed from memory.
    ''' </summary>
    ''' <remarks>There should be no modification to this function in any way!</remarks> 
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base cleanup runs first. The parent and global references are then cleared, so
        ' ParentCaseFee returns Nothing afterwards and GlobalClass falls back to the shared
        ' global.
        MyBase.Dispose(disposing)
        _FKP_CaseFee = Nothing
        _GlobalClass = Nothing
    End Sub


#End Region

End Class
