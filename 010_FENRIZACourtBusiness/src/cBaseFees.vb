Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

''' --------------------------------------------------------------------------------
''' <summary>
''' Collection of cFee objects for tblFee Table - Stores fee type information such as description and base fine amounts.
''' </summary>
''' --------------------------------------------------------------------------------
<Serializable(), _
FENRIZATableInfo("tblFee", "Stores fee type information such as description and base fine amounts.", FENRIZATableInfo.eClassType.None, FENRIZATableInfo.eCollectionOrItem.None, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cFee", CollectionClassName:="cFees", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), _
Description("Collection of cFee objects for tblFee Table - Stores fee type information such as description and base fine amounts.")> _
Public MustInherit Class cBaseFees
    Inherits FENRIZABaseClassCollection(Of cFee)

#Region " Constructors / Finalizers (Dispose) "
    ''' <summary>
    ''' Pointer to the Global Class 
    ''' </summary>
    ''' <remarks></remarks>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Global Class Pointer.  
    ''' Loaded by passing a pointer to the constructor with the "pGlobal as cGlobal" variable 
    ''' This Global class serves as the entry point into the remainder of the code in this DLL
    ''' </summary>
    ''' <value>cGlobal Class</value>
    ''' <returns>cGlobal Class</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The constructor leaves _GlobalClass empty when it is given Nothing or
            ' GlobalsShared, so this fallback makes those callers read GlobalsShared each time
            ' the property is used.
            If _GlobalClass Is Nothing Then
                Return GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

    ''' <summary>
    ''' Instantiate a cFees collection object
    ''' </summary>
    ''' <param name="pDB">A pointer to a cDatabase object used to connect to a database 
    ''' (Use DataBaseShared to use the global Shared connection)</param>
    ''' <param name="pGlobal">Global Class Pointer.  
    ''' Loaded by passing a pointer to the constructor with the "pGlobal as cGlobal" variable 
    ''' This Global class serves as the entry point into the remainder of the code in this DLL</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' pDB is handed to the base constructor even when it is Nothing or DataBaseShared;
        ' only a distinct connection is stored below.
        MyBase.New(pDB) 'NOTE: this pDB could be Nothing

        'Set the Global Pointer
        If Not (pGlobal Is Nothing OrElse pGlobal Is GlobalsShared) Then
            ' Only a global instance other than GlobalsShared is kept here, so GlobalsShared
            ' is reached through the property fallback rather than through a private
            ' reference.
            _GlobalClass = pGlobal
        End If

        'Only change _DB_ if pDB is not DataBaseShared
        If pDB IsNot DataBaseShared AndAlso Not pDB Is Nothing Then
            ' A Nothing or DataBaseShared argument leaves _DB_ as the base constructor set it,
            ' so passing either one gives the same result.
            _DB_ = pDB
        End If

        'Initialize
        Init()

    End Sub

    ''' <summary>
    ''' Instantiate a cFees collection object
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        'Set the Global Pointer
        _GlobalClass = Nothing

        'Initialize
        Init()
    End Sub

    ''' <summary>
    ''' Release the Global Class pointer
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' After Dispose the GlobalClass property returns GlobalsShared, not Nothing.
        _GlobalClass = Nothing
    End Sub

#End Region

#Region " Collection Load Methods "

    ''' <summary>
    ''' Load a collection based on the _dta_index_tblFee_17_474849154__K1_K3_K2 index on the FeeID,FeeType,FeeCode columns
    ''' </summary>
    ''' <returns>A Integer value - </returns>
    ''' <remarks></remarks>
    <IndexInfoItem("_dta_index_tblFee_17_474849154__K1_K3_K2", "", False, False, False, "tblFee", "FeeID,FeeType,FeeCode"), _
    Description("Load a collection based on the _dta_index_tblFee_17_474849154__K1_K3_K2 index on the FeeID,FeeType,FeeCode columns"), _
    Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByFeeIDFeeTypeFeeCode(ByVal pFeeID As Int32, ByVal pFeeType As Int16, ByVal pFeeCode As String) As Integer

        'Create the Load Clause
        Dim lClause As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & _
                                " WHERE FeeID = @FeeID" & _
                                        " AND FeeType = @FeeType" & _
                                        " AND FeeCode = @FeeCode"

        ' The clause uses the NOLOCK table hint, so the load can pick up rows from uncommitted
        ' transactions.
        Dim lCmd As DbCommand = _DB.GetCommand(lClause)

        ' Only the key values are bound as parameters, and each name must match a placeholder
        ' in the clause; the field list and table name are joined into the text from class
        ' members.
        With lCmd.Parameters
            'Add Where Clause Parameters
            .Add(_DB.Param("@FeeID", pFeeID))
            .Add(_DB.Param("@FeeType", pFeeType))
            .Add(_DB.Param("@FeeCode", pFeeCode))

        End With

        'Fill the collection and return it
        Dim lRet As Integer = Load(lCmd)
        ' The result of Load is held in lRet so that the command can be disposed before the
        ' value is returned.
        lCmd.Dispose()
        Return lRet

    End Function

    ''' <summary>
    ''' Load a collection based on the IX_tblFee_FeeCode index on the FeeCode column
    ''' </summary>
    ''' <returns>A Integer value - </returns>
    ''' <remarks></remarks>
    <IndexInfoItem("IX_tblFee_FeeCode", "", False, False, False, "tblFee", "FeeCode"), _
    Description("Load a collection based on the IX_tblFee_FeeCode index on the FeeCode column"), _
    Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByFeeCode(ByVal pFeeCode As String) As Integer

        'Create the Load Clause
        Dim lClause As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & _
                                " WHERE FeeCode = @FeeCode"

        Dim lCmd As DbCommand = _DB.GetCommand(lClause)

        With lCmd.Parameters
            'Add Where Clause Parameters
            .Add(_DB.Param("@FeeCode", pFeeCode))

        End With

        'Fill the collection and return it
        Dim lRet As Integer = Load(lCmd)
        lCmd.Dispose()
        Return lRet

    End Function

    ''' <summary>
    ''' Load a collection based on the PK_tblFee index on the FeeID column (PRIMARY KEY)
    ''' </summary>
    ''' <returns>A Integer value - </returns>
    ''' <remarks></remarks>
    <IndexInfoItem("PK_tblFee", "", True, True, True, "tblFee", "FeeID"), _
    Description("Load a collection based on the PK_tblFee index on the FeeID column (PRIMARY KEY)"), _
    Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByFeeID(ByVal pFeeID As Int32) As Integer

        'Create the Load Clause
        Dim lClause As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & _
                                " WHERE FeeID = @FeeID"

        Dim lCmd As DbCommand = _DB.GetCommand(lClause)

        With lCmd.Parameters
            'Add Where Clause Parameters
            .Add(_DB.Param("@FeeID", pFeeID))

        End With

        'Fill the collection and return it
        Dim lRet As Integer = Load(lCmd)
        lCmd.Dispose()
        Return lRet

    End Function

    ''' <summary>
    ''' Load a collection based on the IX_CourtID_1 index on the CourtID column
    ''' </summary>
    ''' <returns>A Integer value - </returns>
    ''' <remarks></remarks>
    <IndexInfoItem("IX_CourtID_1", "", False, False, False, "tblFee", "CourtID"), _
    Description("Load a collection based on the IX_CourtID_1 index on the CourtID column"), _
    Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCourtID(ByVal pCourtID As Int32) As Integer

        'Create the Load Clause
        Dim lClause As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & _
                                " WHERE CourtID = @CourtID"

        ' One court can have many fees, so this load can bring in many rows.
        Dim lCmd As DbCommand = _DB.GetCommand(lClause)

        With lCmd.Parameters
            'Add Where Clause Parameters
            .Add(_DB.Param("@CourtID", pCourtID))

        End With

        'Fill the collection and return it
        Dim lRet As Integer = Load(lCmd)
        lCmd.Dispose()
        Return lRet

    End Function


#End Region

#Region " Collection GetBy Relation Methods "

    ''' <summary>
    ''' Get an object in this collection based on the _dta_index_tblFee_17_474849154__K1_K3_K2 index on the FeeID,FeeType,FeeCode columns
    ''' </summary>
    ''' <returns>cFee Object</returns>
    ''' <remarks></remarks>
    <Description("Get an object in this collection based on the _dta_index_tblFee_17_474849154__K1_K3_K2 index on the FeeID,FeeType,FeeCode columns"), _
    Category("IndexBasedGetBy")> _
    Public Overridable Function GetByFeeIDFeeTypeFeeCode(ByVal pFeeID As Int32, ByVal pFeeType As Int16, ByVal pFeeCode As String) As cFee
        ' FeeID and FeeType must match exactly, but FeeCode is compared ignoring case, so
        ' "abc" matches a loaded "ABC". This searches only items already in the collection and
        ' never queries the database.
        Dim lQ = From lItem In Me _
               Where lItem.FeeID = pFeeID AndAlso lItem.FeeType = pFeeType AndAlso String.Compare(lItem.FeeCode, pFeeCode, True) = 0 _
               Select lItem

        ' Returns Nothing when no loaded item matches; if several match, the first in
        ' collection order wins.
        Return lQ.FirstOrDefault()
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblFee_FeeCode index on the FeeCode column
    ''' </summary>
    ''' <returns>cFee Object</returns>
    ''' <remarks></remarks>
    <Description("Get an object in this collection based on the IX_tblFee_FeeCode index on the FeeCode column"), _
    Category("IndexBasedGetBy")> _
    Public Overridable Function GetByFeeCode(ByVal pFeeCode As String) As cFee
        ' A Nothing pFeeCode matches items whose FeeCode is Nothing, because String.Compare
        ' treats two Nothing values as equal.
        Dim lQ = From lItem In Me _
               Where String.Compare(lItem.FeeCode, pFeeCode, True) = 0 _
               Select lItem

        ' LoadByFeeCode can fill the collection with several rows that share a code. Only the
        ' first in collection order is returned here, and Nothing is returned when none match.
        Return lQ.FirstOrDefault()
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the PK_tblFee index on the FeeID column (PRIMARY KEY)
    ''' </summary>
    ''' <returns>cFee Object</returns>
    ''' <remarks></remarks>
    <Description("Get an object in this collection based on the PK_tblFee index on the FeeID column (PRIMARY KEY)"), _
    Category("IndexBasedGetBy")> _
    Public Overridable Function GetByFeeID(ByVal pFeeID As Int32) As cFee
        ' Only items already loaded are searched, so a fee that exists in tblFee but was not
        ' loaded gives Nothing.
        Dim lQ = From lItem In Me _
               Where lItem.FeeID = pFeeID _
               Select lItem

        Return lQ.FirstOrDefault()
    End Function


#End Region

End Class
