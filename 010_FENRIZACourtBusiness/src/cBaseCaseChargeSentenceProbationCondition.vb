Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblCaseChargeSentenceProbationCondition: one field per column that cCaseChargeSentenceProbationCondition and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCaseChargeSentenceProbationCondition", _
              "tblCaseChargeSentenceProbationCondition", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cCaseChargeSentenceProbationCondition", _
              CollectionClassName:="cCaseChargeSentenceProbationConditions", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblCaseChargeSentenceProbationCondition Table")> _
Public MustInherit Class cBaseCaseChargeSentenceProbationCondition
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Stays Nothing unless the two-argument constructor receives a cGlobal other than
    ''' GlobalsShared, and Dispose sets it back to Nothing.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backing field shared by ID and CaseChargeSentenceProbationConditionID, so a write through
    ''' either property changes the same key value; it stays 0 until assigned or loaded.
    ''' </summary>
    Protected _CaseChargeSentenceProbationConditionID As Integer = 0
    Protected _CaseChargeSentenceID As Integer = 0
    Protected _ProbationConditionCode As String = String.Empty

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Falls back to GlobalsShared whenever no per-instance cGlobal was kept, for example
            ' after the parameterless constructor or after Dispose.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region " New and Initializers "

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base constructor gets pDB first, and only then are the per-instance overrides
        ' recorded.
        MyBase.New(pDB)
        ' Passing Nothing or GlobalsShared itself leaves _GlobalClass empty, so in both cases
        ' GlobalClass returns the shared instance.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' The database follows the same rule: _DB_ is assigned only for a non-null database other
        ' than DataBaseShared.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs last, after _GlobalClass and _DB_ already hold their per-instance values.
        Me.Init()
    End Sub

    ''' <summary>
    ''' No database or cGlobal is passed in, so _GlobalClass stays Nothing and GlobalClass returns
    ''' GlobalsShared.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

#End Region

#Region " Parent Collection Property "

    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.BrowsableAttribute(False)> _
    <DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseChargeSentenceProbationConditions() As cCaseChargeSentenceProbationConditions
        Get
            ' CType returns Nothing when the item has no parent collection, and it throws
            ' InvalidCastException when the parent is a collection of another type.
            Return CType(Me.ParentCollection, cCaseChargeSentenceProbationConditions)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CaseChargeSentenceProbationConditionID
        End Get
        Set(ByVal Value As Integer)
            ' Writes the key field directly, so unlike the CaseChargeSentenceProbationConditionID
            ' setter it neither calls ValueChanged nor raises
            ' CaseChargeSentenceProbationConditionIDChanged.
            _CaseChargeSentenceProbationConditionID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CaseChargeSentenceProbationConditionID" field changes.</summary>
    Public Event CaseChargeSentenceProbationConditionIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="CaseChargeSentenceProbationConditionID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeSentenceProbationConditionID")> _
    Public Overridable Property CaseChargeSentenceProbationConditionID() As Integer
        Get
            Return _CaseChargeSentenceProbationConditionID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the value the field already holds does nothing at all: no ValueChanged
            ' call and no event.
            If _CaseChargeSentenceProbationConditionID <> Value Then
                ' ValueChanged is called before the assignment so that it receives the old value
                ' with the new one; if it came after the assignment, it would get the new value
                ' twice.
                Me.ValueChanged("CaseChargeSentenceProbationConditionID", _CaseChargeSentenceProbationConditionID, Value)
                _CaseChargeSentenceProbationConditionID = Value
                ' While _bSuppressDirty is set, the field and ValueChanged are still updated and
                ' only the event is held back.
                If Not Me._bSuppressDirty Then
                    RaiseEvent CaseChargeSentenceProbationConditionIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CaseChargeSentenceID" field changes.</summary>
    Public Event CaseChargeSentenceIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="CaseChargeSentenceID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeSentenceID")> _
    Public Overridable Property CaseChargeSentenceID() As Integer
        Get
            Return _CaseChargeSentenceID
        End Get
        Set(ByVal Value As Integer)
            ' Worked case: with the sentence ID at 12, assigning 12 changes nothing; assigning 15
            ' passes (12, 15) to ValueChanged, stores 15 and then raises
            ' CaseChargeSentenceIDChanged unless _bSuppressDirty is set.
            If _CaseChargeSentenceID <> Value Then
                Me.ValueChanged("CaseChargeSentenceID", _CaseChargeSentenceID, Value)
                _CaseChargeSentenceID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CaseChargeSentenceIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ProbationConditionCode" field changes.</summary>
    Public Event ProbationConditionCodeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="ProbationConditionCode", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ProbationConditionCode")> _
    Public Overridable Property ProbationConditionCode() As String
        Get
            Return _ProbationConditionCode
        End Get
        Set(ByVal Value As String)
            ' VB string <> treats Nothing and String.Empty as equal, so assigning Nothing to an
            ' empty code is ignored and the field keeps String.Empty; under Option Compare Binary,
            ' changing "ab" to "AB" counts as a change.
            If _ProbationConditionCode <> Value Then
                Me.ValueChanged("ProbationConditionCode", _ProbationConditionCode, Value)
                _ProbationConditionCode = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ProbationConditionCodeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Base disposal runs first; clearing _GlobalClass afterwards makes GlobalClass return
    ''' GlobalsShared from then on.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
