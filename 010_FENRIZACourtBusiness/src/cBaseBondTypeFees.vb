Option Explicit On
Option Strict On

Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

#Region " Parent Collection Class "

''' -----------------------------------------------------------------------------
''' Project	 : CourtDataLayer
''' Class	 : cBaseBondTypeFees
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' Collection of cBondTypeFee objects for tblBondTypeFee Table - Holds relationships between BondTypes and Fees.
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
<Serializable(), _
FENRIZATableInfo("tblBondTypeFee", "Holds relationships between BondTypes and Fees.", FENRIZATableInfo.eClassType.None, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cBondTypeFee", CollectionClassName:="cBondTypeFees", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), _
Description("Collection of cBondTypeFee objects for tblBondTypeFee Table - Holds relationships between BondTypes and Fees.")> _
Public MustInherit Class cBaseBondTypeFees
    Inherits FENRIZABaseClassCollection(Of cBondTypeFee)

#Region " Class Level Variables "
    ''' <summary>
    ''' Stays Nothing when the caller passed the shared global, so GlobalClass falls back to
    ''' GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Filled only through ParentBondType. Nothing when the collection was not built as a child
    ''' of a cBondType.
    ''' </summary>
    Protected _FKP_BondType As cBondType = Nothing
#End Region
#Region " Properties "

    ''' <summary>
    ''' Used to access the parent GlobalClass object from any other global class
    ''' </summary>
    ''' <value>GlobalClass object</value>
    ''' <returns>GlobalClass object</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Callers always get a cGlobal here: this collection's own when one was given,
            ' otherwise the shared one.
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region " Events & Methods "

#Region " Initialization "

    ''' <summary>
    ''' pGlobal and pDB are kept only when they differ from the shared instances. Nothing or the
    ''' shared object leaves the shared defaults in place, and Init runs after both are settled.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        '****USER EDIT ALTERABLE REGION OPEN...change data or add lines as needed.
        '** Do NOT Delete or change this line unless you are going to re-gen this class
        If Not pGlobal Is Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' The base constructor already received pDB. This line sets _DB_ again only for a
        ' non-shared, non-Nothing database.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        Init()

        '****USER EDIT ALTERABLE REGION CLOSE
        '** Do NOT Delete or change this line unless you are going to re-gen this class
    End Sub

    Public Sub New()
        MyBase.New()

        '****USER EDIT ALTERABLE REGION OPEN...change data or add lines as needed.
        '** Do NOT Delete or change this line unless you are going to re-gen this class

        Init()

        '****USER EDIT ALTERABLE REGION CLOSE
        '** Do NOT Delete or change this line unless you are going to re-gen this class
    End Sub

#End Region

#Region " Relationship Handlers "

    '*** USER CODE ALTERABLE regions will be preserved below this line!

    ''' <summary>
    ''' Returns a Single cBondType Item from tblBondType (Holds list of Bond Types) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <value>.</value>
    ''' <returns>Collection of rows from dbo.tblBondType</returns>
    ''' <remarks>Will be nothing unless the item was loaded from a collection From tblBondType</remarks>
    <Description("Returns a Single cBondType Item from tblBondType (Holds list of Bond Types) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
    ForeignKeyTable("tblBondTypeFee", "BondTypeID", "tblBondTypeFee", "BondTypeID", ParentLink:=True, CascadeSave:=True), _
    Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent")> _
    Public Overridable Property ParentBondType() As cBondType
        Get
            ' Nothing loads here; the getter returns only what was assigned.
            Return _FKP_BondType
        End Get
        Set(ByVal Value As cBondType)

            ' Plain assignment with no change tracking. Setting Nothing detaches the
            ' collection from its bond type.
            _FKP_BondType = Value
        End Set
    End Property

    '*** USER CODE ALTERABLE regions will be preserved above this line!
#End Region

#Region " Indexed Loaded By Properties "

    '*** USER CODE ALTERABLE regions will be preserved below this line!

    ''' <summary>
    ''' Load a collection based on the PK_tblBondTypeFee index on the BondTypeFeeID column (PRIMARY KEY)
    ''' </summary>
    ''' <returns>populated collection of data</returns>
    ''' <remarks>
    ''' </remarks>
    <IndexInfoItem("PK_tblBondTypeFee", "", True, True, True, "tblBondTypeFee", "BondTypeFeeID"), _
    Description("Load a collection based on the PK_tblBondTypeFee index on the BondTypeFeeID column (PRIMARY KEY)"), _
    Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByBondTypeFeeID(ByVal pBondTypeFeeID As Int32) As Integer
        ' BondTypeFeeID is the primary key, so at most one row matches. The function returns
        ' whatever Load returns for this command.
        Dim loSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE BondTypeFeeID = @BondTypeFeeID"
        Dim loCmd As DbCommand = _DB.GetCommand(loSQL)
        loCmd.Parameters.Add(_DB.Param("@BondTypeFeeID", pBondTypeFeeID))
        LoadByBondTypeFeeID = Load(loCmd)
        ' Disposed right after Load, so the command cannot be reused by the caller.
        loCmd.Dispose()
    End Function
    ''' <summary>
    ''' Load a collection based on the IX_tblBondTypeFee_BondTypeID index on the BondTypeID column
    ''' </summary>
    ''' <returns>populated collection of data</returns>
    ''' <remarks>
    ''' </remarks>
    <IndexInfoItem("IX_tblBondTypeFee_BondTypeID", "", False, False, False, "tblBondTypeFee", "BondTypeID"), _
    Description("Load a collection based on the IX_tblBondTypeFee_BondTypeID index on the BondTypeID column"), _
    Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByBondTypeID(ByVal pBondTypeID As Int32) As Integer
        ' BondTypeID is not unique, so this can load many rows, one per fee linked to the bond
        ' type.
        Dim loSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE BondTypeID = @BondTypeID"
        Dim loCmd As DbCommand = _DB.GetCommand(loSQL)
        loCmd.Parameters.Add(_DB.Param("@BondTypeID", pBondTypeID))
        LoadByBondTypeID = Load(loCmd)
        loCmd.Dispose()
    End Function
    ''' <summary>
    ''' Load a collection based on the IX_tblBondTypeFee_RecordType index on the RecordType column
    ''' </summary>
    ''' <returns>populated collection of data</returns>
    ''' <remarks>
    ''' </remarks>
    <IndexInfoItem("IX_tblBondTypeFee_RecordType", "", False, False, False, "tblBondTypeFee", "RecordType"), _
    Description("Load a collection based on the IX_tblBondTypeFee_RecordType index on the RecordType column"), _
    Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByRecordType(ByVal pRecordType As Int16) As Integer
        ' RecordType is not unique either, so many rows can load. The value is passed as
        ' Int16.
        Dim loSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE RecordType = @RecordType"
        Dim loCmd As DbCommand = _DB.GetCommand(loSQL)
        loCmd.Parameters.Add(_DB.Param("@RecordType", pRecordType))
        LoadByRecordType = Load(loCmd)
        loCmd.Dispose()
    End Function
    ''' <summary>
    ''' Get an object in this collection based on the PK_tblBondTypeFee index on the BondTypeFeeID column (PRIMARY KEY)
    ''' </summary>
    ''' <returns>A matching class object or Nothing</returns>
    ''' <remarks>
    ''' </remarks>
    <Description("Get an object in this collection based on the PK_tblBondTypeFee index on the BondTypeFeeID column (PRIMARY KEY)"), _
     Category("IndexBasedGetBy")> _
    Public Overridable Function GetByBondTypeFeeID(ByVal pBondTypeFeeID As Int32) As cBondTypeFee
        ' Searches the items already in this collection and does not query the database. It
        ' returns Nothing when no loaded item matches.
        Return CType(GetItemByFieldValue("BondTypeFeeID", pBondTypeFeeID), cBondTypeFee)
    End Function
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblBondTypeFee_BondTypeID index on the BondTypeID column
    ''' </summary>
    ''' <returns>A matching class object or Nothing</returns>
    ''' <remarks>
    ''' </remarks>
    <Description("Get an object in this collection based on the IX_tblBondTypeFee_BondTypeID index on the BondTypeID column"), _
     Category("IndexBasedGetBy")> _
    Public Overridable Function GetByBondTypeID(ByVal pBondTypeID As Int32) As cBondTypeFee
        ' Several loaded items can share a BondTypeID, and this returns a single match. Use
        ' LoadByBondTypeID to get every fee of a bond type.
        Return CType(GetItemByFieldValue("BondTypeID", pBondTypeID), cBondTypeFee)
    End Function
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblBondTypeFee_RecordType index on the RecordType column
    ''' </summary>
    ''' <returns>A matching class object or Nothing</returns>
    ''' <remarks>
    ''' </remarks>
    <Description("Get an object in this collection based on the IX_tblBondTypeFee_RecordType index on the RecordType column"), _
     Category("IndexBasedGetBy")> _
    Public Overridable Function GetByRecordType(ByVal pRecordType As Int16) As cBondTypeFee
        ' Several loaded items can share a RecordType, and this returns a single match.
        Return CType(GetItemByFieldValue("RecordType", pRecordType), cBondTypeFee)
    End Function


    '*** USER CODE ALTERABLE regions will be preserved above this line!

#End Region

#End Region

#Region " Base Clean up code "
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        'REQUIRED BY VB.NET - Do not modify
        'Do not re-create Dispose clean-up code here.
        'NOTE: You can safely add custom clean-up code after call

        MyBase.Dispose(disposing)

        ' Only the reference to the parent bond type is dropped; the parent itself is not
        ' disposed.
        _FKP_BondType = Nothing

        _GlobalClass = Nothing
    End Sub
#End Region

End Class


#End Region
