#Region " Option Statements "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

#Region " Imports "

Imports FENRIZA.SharedRemoting.Attributes

#End Region

<System.ComponentModel.Description("Collection of cCaseChargeSentence objects for tblCaseChargeSentence Table - Stores information about the sentencing for a case charge."),
FENRIZATableInfo("tblCaseChargeSentence", "Stores information about the sentencing for a case charge.",
             IsAdminClass:=False, IsSettingsClass:=False, ClassType:=FENRIZATableInfo.eClassType.Normal, CollectionOrItemClass:=FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False,
             SingleClassName:="cCaseChargeSentence", CollectionClassName:="cCaseChargeSentences", HasGlobalPointer:=True)> _
<Serializable()> _
Public MustInherit Class cBaseCaseChargeSentences
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cCaseChargeSentence)

#Region " User Added Code "

#End Region

#Region "Properties"
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' A value stored by the constructor wins. Otherwise the shared globals are read on
            ' each call rather than cached.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property
#End Region

#Region " New "
    ''' <summary>
    ''' Initializes a new instance of the <see cref="cBaseCaseChargeSentences"/> class. 
    ''' </summary>
    ''' <param name="pDB">The Database for the New Collection</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, _
                        ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' A null pGlobal, or one that is the shared instance, is not stored, so GlobalClass
        ' keeps resolving to CourtDataLayer.GlobalsShared and follows any later change to it.
        If (pGlobal IsNot Nothing) AndAlso (pGlobal IsNot CourtDataLayer.GlobalsShared) Then
            _GlobalClass = pGlobal
        End If
        ' Only a non-null database that differs from the shared one is kept in _DB_. Otherwise
        ' _DB_ stays as the base constructor left it.
        If (pDB IsNot CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing) Then
            _DB_ = pDB
        End If
        Call Init()
    End Sub
    ''' <summary>
    ''' Initializes a new instance of the <see cref="cBaseCaseChargeSentences"/> class. 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
        ' This constructor stores neither a globals object nor a database, so GlobalClass
        ' returns the shared globals.
        Call Init()
    End Sub
#End Region

#Region " Loaders "

    ''' <summary>
    ''' Load a collection based on the IX_tblCaseChargeSentence_CaseChargeID index on the CaseChargeID column
    ''' </summary>
    ''' <param name="pCaseChargeID">[INT] Parameter to pass into filter (WHERE) on the CaseChargeID column</param>
    <IndexInfoItem("IX_tblCaseChargeSentence_CaseChargeID", "", False, False, False, "tblCaseChargeSentence", "CaseChargeID"), _
    System.ComponentModel.Description("Load a collection based on the IX_tblCaseChargeSentence_CaseChargeID index on the CaseChargeID column"), _
    System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseChargeID(ByVal pCaseChargeID As Int32) As Integer
        ' Only the field list and table name are joined into the SQL text. The key value goes
        ' in as a parameter. WITH (NOLOCK) lets SQL Server return rows from uncommitted
        ' transactions.
        Dim selectString As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
                    "WHERE CaseChargeID = @CaseChargeID"

        Dim cmd As Common.DbCommand = _DB.GetCommand(selectString)
        cmd.Parameters.Add(_DB.Param("@CaseChargeID", pCaseChargeID))
        ' Load's count is kept before the command is disposed and is returned as is.
        Dim results As Integer = Load(cmd)
        cmd.Dispose()
        Return results
    End Function
    ''' <summary>
    ''' Load a collection based on the PK_tblCaseChargeSentence index on the CaseChargeSentenceID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCaseChargeSentenceID">[INT] Parameter to pass into filter (WHERE) on the CaseChargeSentenceID column</param>
    <IndexInfoItem("PK_tblCaseChargeSentence", "", True, True, True, "tblCaseChargeSentence", "CaseChargeSentenceID"), _
    System.ComponentModel.Description("Load a collection based on the PK_tblCaseChargeSentence index on the CaseChargeSentenceID column (PRIMARY KEY)"), _
    System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseChargeSentenceID(ByVal pCaseChargeSentenceID As Int32) As Integer
        ' Same pattern as LoadByCaseChargeID. With a primary key filter the load finds at most
        ' one row.
        Dim selectString As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
                    "WHERE CaseChargeSentenceID = @CaseChargeSentenceID"

        Dim cmd As Common.DbCommand = _DB.GetCommand(selectString)
        cmd.Parameters.Add(_DB.Param("@CaseChargeSentenceID", pCaseChargeSentenceID))
        Dim results As Integer = Load(cmd)
        cmd.Dispose()
        Return results
    End Function

#End Region

#Region "Getters"

    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCaseChargeSentence_CaseChargeID index on the CaseChargeID column
    ''' </summary>
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseChargeSentence_CaseChargeID index on the CaseChargeID column"), _
    System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseChargeID(ByVal pCaseChargeID As Int32) As cCaseChargeSentence
        ' This searches only items already loaded, with no database call. If several sentences
        ' share the charge ID, the first in collection order is returned. Nothing is returned
        ' when none match.
        Return (From MyItem In Me Where MyItem.CaseChargeID = pCaseChargeID).FirstOrDefault
    End Function
    ''' <summary>
    ''' Get an object in this collection based on the PK_tblCaseChargeSentence index on the CaseChargeSentenceID column (PRIMARY KEY)
    ''' </summary>
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblCaseChargeSentence index on the CaseChargeSentenceID column (PRIMARY KEY)"), _
    System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseChargeSentenceID(ByVal pCaseChargeSentenceID As Int32) As cCaseChargeSentence
        ' This searches only loaded items and returns Nothing when the key is absent.
        Return (From MyItem In Me Where MyItem.CaseChargeSentenceID = pCaseChargeSentenceID).FirstOrDefault
    End Function

#End Region

#Region " Parents "

    ''' <summary>
    ''' This is filled only by an outside assignment to ParentCaseCharge. No loader here sets
    ''' it.
    ''' </summary>
    Protected _FKP_CaseCharge As cCaseCharge = Nothing

    ''' <summary>
    ''' Returns a Single cCaseCharge Item from tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <System.ComponentModel.Description("Returns a Single cCaseCharge Item from tblCaseCharge (Stores the charge (statute) information and sentencing for the charge for a case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
    ForeignKeyTable("tblCaseChargeSentence", "CaseChargeID", "tblCaseChargeSentence", "CaseChargeID", ParentLink:=True, CascadeSave:=True), _
    System.ComponentModel.Bindable(False), _
    System.ComponentModel.ListBindable(False), _
    System.ComponentModel.Browsable(False), _
    System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentCaseCharge As cCaseCharge
        Get
            Return _FKP_CaseCharge
        End Get
        Set(value As cCaseCharge)
            _FKP_CaseCharge = value
        End Set
    End Property

#End Region

#Region " Dispose "

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' These references are cleared after the base dispose runs, so the parent charge and a
        ' non-shared globals object are released. Once _GlobalClass is cleared, GlobalClass
        ' falls back to the shared instance.
        _FKP_CaseCharge = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
