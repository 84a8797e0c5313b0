Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


''' --------------------------------------------------------------------------------------------
''' <summary>
'''   Collection of cCourtTypeFee objects for tblCourtTypeFee Table - Joiner table 
''' between tblCourtType and tblFee to link default fees to court case type.
'''   Date Created: 12/4/2007 7:14:44 AM
''' </summary>
''' --------------------------------------------------------------------------------------------
<System.Serializable(), FENRIZATableInfo("tblCourtTypeFee", "Joiner table between tblCourtType and tblFee to link default fees to court case type.", _
                ExcludeAudit:=False, ExcludeModify:=False, _
                SingleClassName:="cCourtTypeFee", CollectionClassName:="cCourtTypeFees", _
                HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), _
 DescriptionAttribute("Collection of cCourtTypeFee objects for tblCourtTypeFee Table - Joiner table between tblCourtType and tblFee to link default fees to court case type.")> _
Public MustInherit Class cBaseCourtTypeFees
    Inherits FENRIZABaseClassCollection(Of cCourtTypeFee)
#Region " Variable Declarations "

    ''' <summary>
    ''' Stays Nothing unless the constructor was given a global other than the shared one. Dispose
    ''' sets it back to Nothing.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' These parent references are only assigned through ParentCourtType and ParentFee. This class
    ''' never loads them itself, and Dispose only clears them.
    ''' </summary>
    Protected _FKP_CourtType As cCourtType = Nothing
    Protected _FKP_Fee As cFee = Nothing

#End Region
#Region " Properties "

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Nothing here means this collection has no global of its own. The shared one is
            ' returned at call time rather than cached.
            If _GlobalClass Is Nothing Then
                Return CourtDataLayer.GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

#End Region
#Region " Constructor "

    ''' ------- Constructor for creating stand alone FENRIZADataBase Objects -----------------
    ''' <Summary>
    '''       This new is only called when objects of this type need to be loaded with their
    '''     own Stand Alone Database Connection.
    '''     Date Created: 12/4/2007 7:14:44 AM
    ''' </Summary>
    ''' ---------------------------------------------------------------------------------------------
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base constructor runs first, so any _DB_ override below replaces what the base set
        ' up.
        MyBase.New(pDB)
        ' The caller's global is stored only when it differs from CourtDataLayer.GlobalsShared.
        ' Passing the shared instance, or Nothing, leaves _GlobalClass empty. GlobalClass then
        ' reads the shared value afresh on every call, so it follows the shared value if that
        ' changes later.
        If (Not pGlobal Is Nothing) AndAlso (Not pGlobal Is CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
        ' Ignore other Databases, All collections must be based on same database connection
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        ' Init runs last, so child set-up sees the global and database already chosen by the lines
        ' above.
        Init() ' Initialize child class stuff
    End Sub

    ''' ------- Default Constructor -----------------------------------------------
    ''' <Summary>
    '''       This new is only called when objects of this type need to be loaded with the
    '''     Default Global Database Connection.
    '''     Date Created: 12/4/2007 7:14:44 AM
    ''' </Summary>
    ''' ---------------------------------------------------------------------------------------------
    Public Sub New()
        ' Global New used only for Global Database Connection by default.
        MyBase.new()
        ' Nothing is set here before Init, so child set-up sees the shared global and whatever
        ' database the base constructor chose.
        Init() ' Initialize child class stuff
    End Sub

#End Region
#Region " Loading By Functions "

    ''' ----------------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Load a collection based on the PK_tblCourtTypeFee index on the CourtTypeFeeID column (PRIMARY KEY) 
    ''' </summary>
    ''' <returns>Integer - Number of items Loaded</returns>
    ''' ----------------------------------------------------------------------------------------------------------------------
    <IndexInfoItem("PK_tblCourtTypeFee", "", True, True, True, "tblCourtTypeFee", "CourtTypeFeeID"), _
     DescriptionAttribute("Load a collection based on the PK_tblCourtTypeFee index on the CourtTypeFeeID column (PRIMARY KEY)"), _
     CategoryAttribute("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCourtTypeFeeID(ByVal pCourtTypeFeeID As Integer) As Integer
        ' NOLOCK lets the read see uncommitted rows from other transactions. The column list and
        ' table name come from the class. The key is only passed as a parameter, never
        ' concatenated into the text.
        Dim SQLStmt As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtTypeFeeID = @CourtTypeFeeID"
        Dim myCommand As System.Data.Common.DbCommand = _DB.GetCommand(SQLStmt)
        myCommand.Parameters.Add(_DB.Param("@CourtTypeFeeID", pCourtTypeFeeID))
        ' The return value is the count reported by Load. Zero means no row has this key.
        LoadByCourtTypeFeeID = Load(myCommand)
        ' Disposed only after Load has finished with the command.
        myCommand.Dispose()
    End Function

    ''' ----------------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Load a collection based on the IX_tblCourtTypeFee_CourtTypeID index on the CourtTypeID column 
    ''' </summary>
    ''' <returns>Integer - Number of items Loaded</returns>
    ''' ----------------------------------------------------------------------------------------------------------------------
    <IndexInfoItem("IX_tblCourtTypeFee_CourtTypeID", "", False, False, False, "tblCourtTypeFee", "CourtTypeID"), _
     DescriptionAttribute("Load a collection based on the IX_tblCourtTypeFee_CourtTypeID index on the CourtTypeID column"), _
     CategoryAttribute("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCourtTypeID(ByVal pCourtTypeID As Integer) As Integer
        ' CourtTypeID is not unique in this joiner table. One court type can load several fee
        ' links, and the return value counts all of them.
        Dim SQLStmt As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"
        Dim myCommand As System.Data.Common.DbCommand = _DB.GetCommand(SQLStmt)
        myCommand.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
        LoadByCourtTypeID = Load(myCommand)
        myCommand.Dispose()
    End Function

    ''' ----------------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Load a collection based on the IX_tblCourtTypeFee_FeeID index on the FeeID column 
    ''' </summary>
    ''' <returns>Integer - Number of items Loaded</returns>
    ''' ----------------------------------------------------------------------------------------------------------------------
    <IndexInfoItem("IX_tblCourtTypeFee_FeeID", "", False, False, False, "tblCourtTypeFee", "FeeID"), _
     DescriptionAttribute("Load a collection based on the IX_tblCourtTypeFee_FeeID index on the FeeID column"), _
     CategoryAttribute("IndexBasedLoadBy")> _
    Public Overridable Function LoadByFeeID(ByVal pFeeID As Integer) As Integer
        ' One fee can be linked to several court types, so this can load more than one row.
        Dim SQLStmt As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE FeeID = @FeeID"
        Dim myCommand As System.Data.Common.DbCommand = _DB.GetCommand(SQLStmt)
        myCommand.Parameters.Add(_DB.Param("@FeeID", pFeeID))
        LoadByFeeID = Load(myCommand)
        myCommand.Dispose()
    End Function

    ''' ----------------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Load a collection based on the IX_tblCourtTypeFee_CourtTypeID_FeeID index on the CourtTypeID,FeeID columns 
    ''' </summary>
    ''' <returns>Integer - Number of items Loaded</returns>
    ''' ----------------------------------------------------------------------------------------------------------------------
    <IndexInfoItem("IX_tblCourtTypeFee_CourtTypeID_FeeID", "", False, False, False, "tblCourtTypeFee", "CourtTypeID,FeeID"), _
     DescriptionAttribute("Load a collection based on the IX_tblCourtTypeFee_CourtTypeID_FeeID index on the CourtTypeID,FeeID columns"), _
     CategoryAttribute("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCourtTypeIDFeeID(ByVal pCourtTypeID As Integer, ByVal pFeeID As Integer) As Integer
        ' Both conditions must hold. The row for one court type and fee pair is loaded, or none is
        ' and the count is 0.
        Dim SQLStmt As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID AND FeeID = @FeeID"
        Dim myCommand As System.Data.Common.DbCommand = _DB.GetCommand(SQLStmt)
        myCommand.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
        myCommand.Parameters.Add(_DB.Param("@FeeID", pFeeID))
        LoadByCourtTypeIDFeeID = Load(myCommand)
        myCommand.Dispose()
    End Function

    ''' ----------------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Load a collection based on the IX_tblCourtTypeFee_CourtTypeID_SpecialUseCode index on the CourtTypeID,SpecialUseCode columns 
    ''' </summary>
    ''' <returns>Integer - Number of items Loaded</returns>
    ''' ----------------------------------------------------------------------------------------------------------------------
    <IndexInfoItem("IX_tblCourtTypeFee_CourtTypeID_SpecialUseCode", "", False, False, False, "tblCourtTypeFee", "CourtTypeID,SpecialUseCode"), _
     DescriptionAttribute("Load a collection based on the IX_tblCourtTypeFee_CourtTypeID_SpecialUseCode index on the CourtTypeID,SpecialUseCode columns"), _
     CategoryAttribute("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCourtTypeIDSpecialUseCode(ByVal pCourtTypeID As Integer, ByVal pSpecialUseCode As Short) As Integer
        ' SpecialUseCode is a Short, so the parameter is built from a Short value to match the
        ' column filter.
        Dim SQLStmt As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID AND SpecialUseCode = @SpecialUseCode"
        Dim myCommand As System.Data.Common.DbCommand = _DB.GetCommand(SQLStmt)
        myCommand.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
        myCommand.Parameters.Add(_DB.Param("@SpecialUseCode", pSpecialUseCode))
        LoadByCourtTypeIDSpecialUseCode = Load(myCommand)
        myCommand.Dispose()
    End Function

    ''' ----------------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Load a collection based on the IX_tblCourtTypeFee_SpecialUseCode index on the SpecialUseCode column 
    ''' </summary>
    ''' <returns>Integer - Number of items Loaded</returns>
    ''' ----------------------------------------------------------------------------------------------------------------------
    <IndexInfoItem("IX_tblCourtTypeFee_SpecialUseCode", "", False, False, False, "tblCourtTypeFee", "SpecialUseCode"), _
     DescriptionAttribute("Load a collection based on the IX_tblCourtTypeFee_SpecialUseCode index on the SpecialUseCode column"), _
     CategoryAttribute("IndexBasedLoadBy")> _
    Public Overridable Function LoadBySpecialUseCode(ByVal pSpecialUseCode As Short) As Integer
        ' Every row with this SpecialUseCode is loaded, across all court types.
        Dim SQLStmt As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE SpecialUseCode = @SpecialUseCode"
        Dim myCommand As System.Data.Common.DbCommand = _DB.GetCommand(SQLStmt)
        myCommand.Parameters.Add(_DB.Param("@SpecialUseCode", pSpecialUseCode))
        LoadBySpecialUseCode = Load(myCommand)
        myCommand.Dispose()
    End Function

    ''' ----------------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Load a collection based on the IX_tblCourtTypeFee_Active_SpecialUseCode index on the Active,SpecialUseCode columns 
    ''' </summary>
    ''' <returns>Integer - Number of items Loaded</returns>
    ''' ----------------------------------------------------------------------------------------------------------------------
    <IndexInfoItem("IX_tblCourtTypeFee_Active_SpecialUseCode", "", False, False, False, "tblCourtTypeFee", "Active,SpecialUseCode"), _
     DescriptionAttribute("Load a collection based on the IX_tblCourtTypeFee_Active_SpecialUseCode index on the Active,SpecialUseCode columns"), _
     CategoryAttribute("IndexBasedLoadBy")> _
    Public Overridable Function LoadByActiveSpecialUseCode(ByVal pActive As Boolean, ByVal pSpecialUseCode As Short) As Integer
        ' Active is passed as a Boolean parameter. False loads the inactive rows with this code
        ' rather than ignoring the flag.
        Dim SQLStmt As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE Active = @Active AND SpecialUseCode = @SpecialUseCode"
        Dim myCommand As System.Data.Common.DbCommand = _DB.GetCommand(SQLStmt)
        myCommand.Parameters.Add(_DB.Param("@Active", pActive))
        myCommand.Parameters.Add(_DB.Param("@SpecialUseCode", pSpecialUseCode))
        LoadByActiveSpecialUseCode = Load(myCommand)
        myCommand.Dispose()
    End Function

#End Region
#Region " Selecting By Functions "

    ''' ----------------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Get an object in this collection based on the PK_tblCourtTypeFee index on the CourtTypeFeeID column (PRIMARY KEY) 
    ''' </summary>
    ''' <returns>cCourtTypeFee - A Reference to an Object in the Collection or Nothing</returns>
    ''' ----------------------------------------------------------------------------------------------------------------------
    <DescriptionAttribute("Get an object in this collection based on the PK_tblCourtTypeFee index on the CourtTypeFeeID column (PRIMARY KEY)"), _
     CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetByCourtTypeFeeID(ByVal pCourtTypeFeeID As Integer) As cCourtTypeFee
        ' CourtTypeFeeID is the primary key, so at most one loaded item can match. Returns Nothing
        ' if that row has not been loaded into this collection.
        Return GetItemByFieldValue("CourtTypeFeeID", pCourtTypeFeeID)
    End Function

    ''' ----------------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCourtTypeFee_CourtTypeID index on the CourtTypeID column 
    ''' </summary>
    ''' <returns>cCourtTypeFee - A Reference to an Object in the Collection or Nothing</returns>
    ''' ----------------------------------------------------------------------------------------------------------------------
    <DescriptionAttribute("Get an object in this collection based on the IX_tblCourtTypeFee_CourtTypeID index on the CourtTypeID column"), _
     CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetByCourtTypeID(ByVal pCourtTypeID As Integer) As cCourtTypeFee
        ' Searches only items already in the collection, not the table. Several links can share a
        ' CourtTypeID, yet only one reference is returned.
        Return GetItemByFieldValue("CourtTypeID", pCourtTypeID)
    End Function

    ''' ----------------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCourtTypeFee_FeeID index on the FeeID column 
    ''' </summary>
    ''' <returns>cCourtTypeFee - A Reference to an Object in the Collection or Nothing</returns>
    ''' ----------------------------------------------------------------------------------------------------------------------
    <DescriptionAttribute("Get an object in this collection based on the IX_tblCourtTypeFee_FeeID index on the FeeID column"), _
     CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetByFeeID(ByVal pFeeID As Integer) As cCourtTypeFee
        ' Several loaded links can share a FeeID, and only one reference is returned.
        Return GetItemByFieldValue("FeeID", pFeeID)
    End Function

    ''' ----------------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCourtTypeFee_CourtTypeID_FeeID index on the CourtTypeID,FeeID columns 
    ''' </summary>
    ''' <returns>cCourtTypeFee - A Reference to an Object in the Collection or Nothing</returns>
    ''' ----------------------------------------------------------------------------------------------------------------------
    <DescriptionAttribute("Get an object in this collection based on the IX_tblCourtTypeFee_CourtTypeID_FeeID index on the CourtTypeID,FeeID columns"), _
     CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetByCourtTypeIDFeeID(ByVal pCourtTypeID As Integer, ByVal pFeeID As Integer) As cCourtTypeFee
        ' Collections under 25 items are scanned in order and return the first matching item.
        ' Larger ones go to GetItemByFieldsValues instead. Both paths must match on the same two
        ' fields, or results will change as the collection crosses 25.
        If Count < 25 Then
            For Each TheItem As cCourtTypeFee In Me
                ' Both fields must match. A matching CourtTypeID alone is skipped.
                If (TheItem.CourtTypeID = pCourtTypeID AndAlso _
                TheItem.FeeID = pFeeID) Then
                    Return CType(TheItem, cCourtTypeFee)
                End If
            Next
        Else
            ' Field names and values are matched by position, so both arrays must keep the same
            ' order and length. CourtTypeID goes with pCourtTypeID, and FeeID goes with pFeeID.
            Dim FieldNames() As String = {"CourtTypeID", "FeeID"}
            Dim FieldValues() As Object = {pCourtTypeID, pFeeID}
            Return GetItemByFieldsValues(FieldNames, FieldValues)
        End If
        ' Reached only when the small-collection scan finds no match. The caller gets Nothing,
        ' which is the same result the larger path gives for no match.
        GetByCourtTypeIDFeeID = Nothing
    End Function

    ''' ----------------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCourtTypeFee_CourtTypeID_SpecialUseCode index on the CourtTypeID,SpecialUseCode columns 
    ''' </summary>
    ''' <returns>cCourtTypeFee - A Reference to an Object in the Collection or Nothing</returns>
    ''' ----------------------------------------------------------------------------------------------------------------------
    <DescriptionAttribute("Get an object in this collection based on the IX_tblCourtTypeFee_CourtTypeID_SpecialUseCode index on the CourtTypeID,SpecialUseCode columns"), _
     CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetByCourtTypeIDSpecialUseCode(ByVal pCourtTypeID As Integer, ByVal pSpecialUseCode As Short) As cCourtTypeFee
        ' Same threshold and first-match rule as GetByCourtTypeIDFeeID.
        ' LoadByCourtTypeIDSpecialUseCode can load several rows for one pair, but only one
        ' reference comes back.
        If Count < 25 Then
            For Each TheItem As cCourtTypeFee In Me
                ' Both fields must match. A matching CourtTypeID with a different SpecialUseCode
                ' is skipped.
                If (TheItem.CourtTypeID = pCourtTypeID AndAlso _
                TheItem.SpecialUseCode = pSpecialUseCode) Then
                    Return CType(TheItem, cCourtTypeFee)
                End If
            Next
        Else
            ' Names and values must stay paired by position.
            Dim FieldNames() As String = {"CourtTypeID", "SpecialUseCode"}
            Dim FieldValues() As Object = {pCourtTypeID, pSpecialUseCode}
            Return GetItemByFieldsValues(FieldNames, FieldValues)
        End If
        GetByCourtTypeIDSpecialUseCode = Nothing
    End Function

    ''' ----------------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCourtTypeFee_SpecialUseCode index on the SpecialUseCode column 
    ''' </summary>
    ''' <returns>cCourtTypeFee - A Reference to an Object in the Collection or Nothing</returns>
    ''' ----------------------------------------------------------------------------------------------------------------------
    <DescriptionAttribute("Get an object in this collection based on the IX_tblCourtTypeFee_SpecialUseCode index on the SpecialUseCode column"), _
     CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetBySpecialUseCode(ByVal pSpecialUseCode As Short) As cCourtTypeFee
        ' Searches loaded items only. Several can share a SpecialUseCode, and only one reference
        ' is returned.
        Return GetItemByFieldValue("SpecialUseCode", pSpecialUseCode)
    End Function

    ''' ----------------------------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCourtTypeFee_Active_SpecialUseCode index on the Active,SpecialUseCode columns 
    ''' </summary>
    ''' <returns>cCourtTypeFee - A Reference to an Object in the Collection or Nothing</returns>
    ''' ----------------------------------------------------------------------------------------------------------------------
    <DescriptionAttribute("Get an object in this collection based on the IX_tblCourtTypeFee_Active_SpecialUseCode index on the Active,SpecialUseCode columns"), _
     CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetByActiveSpecialUseCode(ByVal pActive As Boolean, ByVal pSpecialUseCode As Short) As cCourtTypeFee
        ' Same 25-item split. Many rows can share one Active and SpecialUseCode pair, so the first
        ' match in collection order is returned.
        If Count < 25 Then
            For Each TheItem As cCourtTypeFee In Me
                ' Active is compared directly, so pActive = False finds only inactive items with
                ' this code.
                If (TheItem.Active = pActive AndAlso _
                TheItem.SpecialUseCode = pSpecialUseCode) Then
                    Return CType(TheItem, cCourtTypeFee)
                End If
            Next
        Else
            ' Names and values must stay paired by position. The Boolean and Short values are
            ' boxed into the Object array.
            Dim FieldNames() As String = {"Active", "SpecialUseCode"}
            Dim FieldValues() As Object = {pActive, pSpecialUseCode}
            Return GetItemByFieldsValues(FieldNames, FieldValues)
        End If
        GetByActiveSpecialUseCode = Nothing
    End Function

#End Region
#Region " Returning Single Parent Items Based on Collection "

    ''' ----------------------------------------------------------------------------------------------
    ''' <Summary>
    '''   Returns a Single cCourtType Item from tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on the
    ''' parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </Summary>
    ''' ----------------------------------------------------------------------------------------------
    <ForeignKeyTable("tblCourtTypeFee", "CourtTypeID", "tblCourtTypeFee", "CourtTypeID", ParentLink:=True, CascadeSave:=True), _
     Browsable(False), _
     Bindable(False), _
     ListBindable(False), _
     DescriptionAttribute("Returns a Single cCourtType Item from tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
     CategoryAttribute("ForeignKeyParent")> _
    Public Overridable Property ParentCourtType() As cCourtType
        Get
            ' Returns whatever was last assigned. This is Nothing unless the code that loaded this
            ' collection as a child set it; no lookup by CourtTypeID happens here.
            Return _FKP_CourtType
        End Get
        Set(ByVal value As cCourtType)
            _FKP_CourtType = value
        End Set
    End Property


    ''' ----------------------------------------------------------------------------------------------
    ''' <Summary>
    '''   Returns a Single cFee Item from tblFee (Stores fee type information such as description and base fine amounts.) based on the
    ''' parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </Summary>
    ''' ----------------------------------------------------------------------------------------------
    <ForeignKeyTable("tblCourtTypeFee", "FeeID", "tblCourtTypeFee", "FeeID", ParentLink:=True, CascadeSave:=True), _
     Browsable(False), _
     Bindable(False), _
     ListBindable(False), _
     DescriptionAttribute("Returns a Single cFee Item from tblFee (Stores fee type information such as description and base fine amounts.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
     CategoryAttribute("ForeignKeyParent")> _
    Public Overridable Property ParentFee() As cFee
        Get
            ' Returns whatever was last assigned. This is Nothing unless set by the loader; no
            ' lookup by FeeID happens here.
            Return _FKP_Fee
        End Get
        Set(ByVal value As cFee)
            _FKP_Fee = value
        End Set
    End Property

#End Region
#Region " Dispose Methods "

    ''' ------------------------------------------------------------------------------
    ''' <Summary>
    ''' Overide the dispose to close the reader in this collection
    ''' </Summary>
    ''' <param name="disposing"></param>
    ''' ---------------------------------------------------------------------------------------
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base dispose runs first. The parent and global references are cleared afterwards so
        ' a disposed collection does not keep them reachable.
        MyBase.Dispose(disposing)
        _FKP_CourtType = Nothing
        _FKP_Fee = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
