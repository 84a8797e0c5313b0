Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblPartyTest: one field per column that cPartyTest and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblPartyTest", _
              "tblPartyTest", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cPartyTest", _
              CollectionClassName:="cPartyTests", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblPartyTest Table")> _
Public MustInherit Class cBasePartyTest
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Nothing unless a distinct cGlobal reached the two-argument constructor; read only through
    ''' the GlobalClass fallback.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Shared by ID and PartyTestID: both read and write this one field, and 0 marks a row whose
    ''' key has not been set.
    ''' </summary>
    Protected _PartyTestID As Integer = 0
    Protected _PartyID As Integer = 0
    Protected _RequestedByPartyID As Integer = 0
    Protected _Result As String = String.Empty
    ''' <summary>
    ''' Starts at Date.MinValue, so assigning Date.MinValue to a new row counts as no change and
    ''' raises nothing.
    ''' </summary>
    Protected _TestDate As Date = Date.MinValue
    Protected _TestType As String = String.Empty

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Returns GlobalsShared for objects built without arguments, objects given Nothing or
            ' the shared cGlobal, and objects already disposed.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region " New and Initializers "

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Only a cGlobal that is neither Nothing nor GlobalsShared is kept; the next check applies
        ' the same rule to the database.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Runs after both optional assignments, so Init already sees this instance's own cGlobal
        ' and database when they were given.
        Me.Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

#End Region

#Region " Parent Collection Property "

    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.BrowsableAttribute(False)> _
    <DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentPartyTests() As cPartyTests
        Get
            ' Nothing when the row belongs to no collection; CType throws InvalidCastException if
            ' the parent is not a cPartyTests.
            Return CType(Me.ParentCollection, cPartyTests)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _PartyTestID
        End Get
        Set(ByVal Value As Integer)
            ' Bypasses change tracking: ID = 7 sets PartyTestID to 7 without calling ValueChanged
            ' or raising PartyTestIDChanged.
            _PartyTestID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartyTestID" field changes.</summary>
    Public Event PartyTestIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="PartyTestID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyTestID")> _
    Public Overridable Property PartyTestID() As Integer
        Get
            Return _PartyTestID
        End Get
        Set(ByVal Value As Integer)
            ' Setting the key to its current value exits here, with no ValueChanged call and no
            ' event.
            If _PartyTestID <> Value Then
                ' The old value has to be passed before the assignment below replaces it.
                Me.ValueChanged("PartyTestID", _PartyTestID, Value)
                _PartyTestID = Value
                ' With _bSuppressDirty set, the new key is still stored and reported to
                ' ValueChanged; only PartyTestIDChanged is skipped.
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyTestIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartyID" field changes.</summary>
    Public Event PartyIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="PartyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyID")> _
    Public Overridable Property PartyID() As Integer
        Get
            Return _PartyID
        End Get
        Set(ByVal Value As Integer)
            ' Same pattern as the key: an equal value is ignored, the old value is reported first,
            ' and the event is gated by _bSuppressDirty.
            If _PartyID <> Value Then
                Me.ValueChanged("PartyID", _PartyID, Value)
                _PartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "RequestedByPartyID" field changes.</summary>
    Public Event RequestedByPartyIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="RequestedByPartyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RequestedByPartyID")> _
    Public Overridable Property RequestedByPartyID() As Integer
        Get
            Return _RequestedByPartyID
        End Get
        Set(ByVal Value As Integer)
            ' Kept separate from PartyID; the setter takes any Integer and does not compare it
            ' with PartyID.
            If _RequestedByPartyID <> Value Then
                Me.ValueChanged("RequestedByPartyID", _RequestedByPartyID, Value)
                _RequestedByPartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent RequestedByPartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Result" field changes.</summary>
    Public Event ResultChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Result", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Result")> _
    Public Overridable Property Result() As String
        Get
            Return _Result
        End Get
        Set(ByVal Value As String)
            ' VB string inequality treats Nothing and "" as equal, so replacing an empty Result
            ' with Nothing raises no change and leaves the field as it is.
            If _Result <> Value Then
                Me.ValueChanged("Result", _Result, Value)
                _Result = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ResultChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "TestDate" field changes.</summary>
    Public Event TestDateChanged As System.EventHandler

    ''' <summary>
    ''' Mapped to a datetime column of length 8 in DBColumn; the setter accepts any Date value
    ''' without a range check.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="TestDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="TestDate")> _
    Public Overridable Property TestDate() As Date
        Get
            Return _TestDate
        End Get
        Set(ByVal Value As Date)
            ' Date inequality compares the full date and time, so a value differing by a single
            ' tick still counts as a change and goes through ValueChanged.
            If _TestDate <> Value Then
                Me.ValueChanged("TestDate", _TestDate, Value)
                _TestDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent TestDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "TestType" field changes.</summary>
    Public Event TestTypeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="TestType", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TestType")> _
    Public Overridable Property TestType() As String
        Get
            Return _TestType
        End Get
        Set(ByVal Value As String)
            ' Stored as free text of up to 255 varchar characters per DBColumn; the setter checks
            ' neither the length nor a list of allowed test types.
            If _TestType <> Value Then
                Me.ValueChanged("TestType", _TestType, Value)
                _TestType = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent TestTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base disposal runs first, and then the instance cGlobal is released, which makes
        ' GlobalClass fall back to GlobalsShared.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
