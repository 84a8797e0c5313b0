Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cFeeGroup objects for tblFeeGroup Table - 
''' Fee group table to add multiple fee types to a case.
''' </summary>
<Serializable(), FENRIZATableInfo("tblFeeGroup", "Fee group table to add multiple fee types to a case.", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Collection, SingleClassName:="cFeeGroup", CollectionClassName:="cFeeGroups", HasGlobalPointer:=True, IsAdminClass:=True), System.ComponentModel.Description("Collection of cFeeGroup objects for tblFeeGroup Table - Fee group table to add multiple fee types to a case.")> _
Public MustInherit Class cBaseFeeGroups
    Inherits FENRIZABaseClassCollection(Of cFeeGroup)


#Region " Consturctors "

    ''' <summary>
    ''' Creates a collection of cFeeGroup objects
    ''' </summary>
    ''' <param name="pDB"></param>
    ''' <param name="pGlobal"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Only a non-shared globals object is stored. With the shared one, or Nothing, the field
        ' stays Nothing and GlobalClass reads CourtDataLayer.GlobalsShared each time instead of
        ' holding a copy of the reference.
        If (pGlobal IsNot Nothing) AndAlso (Not pGlobal Is CourtDataLayer.GlobalsShared) Then
            _GlobalClass = pGlobal
        End If
        ' The database is overridden only for an instance other than the shared one; a Nothing
        ' argument is ignored rather than stored.
        If (pDB IsNot CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing) Then
            _DB_ = pDB
        End If
        ' Init runs last so it sees the globals and database chosen above.
        Call Init()
    End Sub
    ''' <summary>
    ''' Creates a collection of cFeeGroup objects using the shared database
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Nothing is assigned here, so this instance uses whatever the base class defaults to, and
        ' GlobalClass falls back to the shared globals.
        Call Init()
    End Sub
#End Region

#Region " Individual Item Properties "
    ''' <summary>Global Class Reference</summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>Global Class Reference</summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The fallback is read on every access, so a later change to
            ' CourtDataLayer.GlobalsShared is seen by instances created with the shared globals.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property
#End Region

#Region " Foreign Key Parent Item "
    ''' <summary>
    ''' Load a collection based on the PK_tblFeeGroup index on the FeeGroupID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pFeeGroupID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <IndexInfoItem("PK_tblFeeGroup", "", True, True, True, "tblFeeGroup", "FeeGroupID")> _
    <Description("Load a collection based on the PK_tblFeeGroup index on the FeeGroupID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByFeeGroupID(ByVal pFeeGroupID As Integer) As Integer
        ' Only the FeeGroupID value is a parameter; field list and table name come from this
        ' class. WITH (NOLOCK) lets SQL Server return rows from uncommitted transactions.
        Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE FeeGroupID = @FeeGroupID"
        Dim cmd As System.Data.Common.DbCommand
        Dim iResults As Integer

        cmd = _DB.GetCommand(sSQL)
        cmd.Parameters.Add(_DB.Param("@FeeGroupID", pFeeGroupID))
        iResults = Me.Load(cmd)
        ' The command is released once Load has returned; the loaded items do not depend on it.
        cmd.Dispose()
        cmd = Nothing
        Return iResults
    End Function
    ''' <summary>
    ''' Load a collection based on the IX_tblFeeGroup_CourtTypeID index on the CourtTypeID column
    ''' </summary>
    ''' <param name="pCourtTypeID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <IndexInfoItem("IX_tblFeeGroup_CourtTypeID", "", False, False, False, "tblFeeGroup", "CourtTypeID")> _
    <Description("Load a collection based on the IX_tblFeeGroup_CourtTypeID index on the CourtTypeID column"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCourtTypeID(ByVal pCourtTypeID As Integer) As Integer
        ' CourtTypeID has a non-unique index, so this can load any number of groups, including
        ' none.
        Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"
        Dim cmd As System.Data.Common.DbCommand
        Dim iResults As Integer

        cmd = _DB.GetCommand(sSQL)
        cmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
        iResults = Me.Load(cmd)
        cmd.Dispose()
        cmd = Nothing
        Return iResults
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the PK_tblFeeGroup index on the FeeGroupID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pFeeGroupID"></param>
    ''' <returns>cFeeGroup from this collection, Nothing if not found</returns>
    ''' <remarks></remarks>
    <Description("Get an object in this collection based on the PK_tblFeeGroup index on the FeeGroupID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByFeeGroupID(ByVal pFeeGroupID As Integer) As cFeeGroup
        Dim oReturn As cFeeGroup

        ' Searches only items already in this collection; no query is run, so an item not loaded
        ' here returns Nothing.
        oReturn = GetItemByFieldValue("FeeGroupID", pFeeGroupID)
        Return oReturn
    End Function  ' GetByFeeGroupID
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblFeeGroup_CourtTypeID index on the CourtTypeID column
    ''' </summary>
    ''' <param name="pCourtTypeID"></param>
    ''' <returns>cFeeGroup from this collection, Nothing if not found</returns>
    ''' <remarks></remarks>
    <Description("Get an object in this collection based on the IX_tblFeeGroup_CourtTypeID index on the CourtTypeID column"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCourtTypeID(ByVal pCourtTypeID As Integer) As cFeeGroup
        Dim oReturn As cFeeGroup

        ' Several loaded groups may share a court type, but only a single item is returned.
        oReturn = GetItemByFieldValue("CourtTypeID", pCourtTypeID)
        Return oReturn
    End Function  ' GetByCourtTypeID

    Protected _FKP_CourtType As cCourtType = Nothing
    ''' <summary>
    ''' Returns a Single cCourtType Item from tblCourtType (Stores court type information including case number
    ''' format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on the parent loaded from
    ''' this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <value>cCourtType parent item, if exists, otherwise nothing can be set only if correct type</value>
    ''' <returns>cCourtType object, Nothing if not set or loaded from parent</returns>
    ''' <remarks></remarks>
    <ForeignKeyTable("tblFeeGroup", "CourtTypeID", "tblFeeGroup", "CourtTypeID", ParentLink:=True, CascadeSave:=True)> _
    <Bindable(False), ListBindable(False), Browsable(False)> _
    <Description("Returns a Single cCourtType Item from tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), Category("ForeignKeyParent")> _
    Public Overridable Property ParentCourtType() As cCourtType
        Get
            Return _FKP_CourtType
        End Get
        Set(ByVal value As cCourtType)
            ' The setter stores whatever it is given with no check against CourtTypeID.
            _FKP_CourtType = value
        End Set
    End Property

#End Region

#Region " Clean up Code "


    ''' <summary>
    ''' The base class is disposed first; the references are then only dropped, not disposed, since
    ''' this class did not create them.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKP_CourtType = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

End Class


''' <summary>
''' Individual row class for the tblFeeGroup Table - 
''' Fee group table to add multiple fee types to a case.
''' </summary>
<Serializable(), FENRIZATableInfo("tblFeeGroup", "Fee group table to add multiple fee types to a case.", FENRIZATableInfo.eClassType.Normal, FENRIZATableInfo.eCollectionOrItem.Item, SingleClassName:="cFeeGroup", CollectionClassName:="cFeeGroups", IsAdminClass:=True, HasGlobalPointer:=True), Category("Foreign Parents"), System.ComponentModel.Description("Fee group table to add multiple fee types to a case. - Individual Row Class for the tblFeeGroup Table")> _
Public MustInherit Class cBaseFeeGroup
    Inherits FENRIZABaseClassItem


#Region " Consturctors "
    ''' <summary>
    ''' Contructor for the cFeeGroup class
    ''' This is here for the Database Abstraction Layer to correctly Build Table Classes
    ''' </summary>
    ''' <param name="pDB">FENRIZADataBase: Instance of the Data Access Base Class</param>
    ''' <param name="pGlobal">Global Class for Global Properties</param>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' Same selection rules as the collection constructor: shared globals and the shared
        ' database are never stored in the fields.
        MyBase.New(pDB)
        If (pGlobal IsNot Nothing) AndAlso (Not pGlobal Is CourtDataLayer.GlobalsShared) Then
            _GlobalClass = pGlobal
        End If
        If (pDB IsNot CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing) Then ' Override for the Instanced Data Base instead of the Shared Default DB
            _DB_ = pDB ' pDB should never be nothing, it should always pass down either CourtDataLayer.DataBaseShared or the instance, but since it is passed byval, lets play it safe.
        End If
        Call Init()
    End Sub
    ''' <summary>
    ''' Contructor for the cFeeGroup class
    ''' Used when this class is not created through the collection
    ''' </summary>
    ''' <remarks>Defaults to using the Shared DataBase Provider</remarks>
    Public Sub New()
        Call Init()
    End Sub
    ''' <summary>
    ''' Just overrides the Init method for this class
    ''' This Class does contain DBColumn Attributes
    ''' Thes Class Contains a Parent(ColllectionInfo), 
    ''' This Class Contains 1 Child Tables
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Init()
        MyBase.Init()
        ' Marks that this row owns a child table (FeeGroupFees), which Init in the base class
        ' alone does not set.
        _HasChildTable = True
    End Sub

#End Region

#Region " Individual Item Properties "
    ''' <summary>Global Class Reference</summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>Global Class Reference</summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns the Parent's Collection if exists, will be nothing if not loaded or created as a child!
    ''' </summary>
    ''' <returns>cFeeGroups object, Nothing if not set or loaded in collection</returns>
    <Browsable(False), Bindable(False), ListBindable(False), System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable Overloads ReadOnly Property ParentFeeGroups() As cFeeGroups
        Get
            ' Returns Nothing when the item is not in a collection; a parent collection of another
            ' type makes CType throw InvalidCastException.
            Return CType(Me.ParentCollection, cFeeGroups)
        End Get
    End Property  '  ParentFeeGroups

    ''' <summary>
    ''' Returns the Primary Key ID for this (Single) instance of this object.
    ''' </summary>
    ''' <value>Primary Key ID to set this object to a record in the database</value>
    ''' <returns>Primary Key ID for this object instance from the DB</returns>
    Public Overrides Property ID() As Integer
        Get
            Return _FeeGroupID
        End Get
        Set(ByVal Value As Integer)
            ' Setting ID writes the field directly, so unlike the FeeGroupID setter it does not
            ' clear the cached FeeGroupFees, call ValueChanged or raise FeeGroupIDChanged.
            _FeeGroupID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "FeeGroupID" property changes.</summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""FeeGroupID"" property changes.")> _
    Public Event FeeGroupIDChanged As System.EventHandler
    ''' <summary>Event fired when the value in the "FeeGroupDescription" property changes.</summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""FeeGroupDescription"" property changes.")> _
    Public Event FeeGroupDescriptionChanged As System.EventHandler
    ''' <summary>Event fired when the value in the "CourtTypeID" property changes.</summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CourtTypeID"" property changes.")> _
    Public Event CourtTypeIDChanged As System.EventHandler
    ''' <summary>Event fired when the value in the "DefaultBaseFineAmount" property changes.</summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""DefaultBaseFineAmount"" property changes.")> _
    Public Event DefaultBaseFineAmountChanged As System.EventHandler
    ''' <summary>Event fired when the value in the "DisplayOrder" property changes.</summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""DisplayOrder"" property changes.")> _
    Public Event DisplayOrderChanged As System.EventHandler
    ''' <summary>Event fired when the value in the "CreateByUserID" property changes.</summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As System.EventHandler
    ''' <summary>Event fired when the value in the "CreateDate" property changes.</summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As System.EventHandler
    ''' <summary>Event fired when the value in the "ModifyByUserID" property changes.</summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As System.EventHandler
    ''' <summary>Event fired when the value in the "ModifyDate" property changes.</summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As System.EventHandler

    '''<Summary> 
    '''Primary Key ID for tblFeeGroup
    ''' MaxSize: 4, Default Value is ()
    '''</Summary>
    <Category("Database Fields"), _
    FENRIZA.SharedRemoting.Attributes.DBColumn(False, DbType.Int32, _
    PrimaryKey:=True, _
    Description:="Primary Key ID for tblFeeGroup", _
    MaxLength:=4, _
    DefaultValue:="", _
    NativeType:="int", _
    OBTS:=False, _
    ColumnName:="FeeGroupID"), _
    Description("Primary Key ID for tblFeeGroup")> _
    Public Overridable Property FeeGroupID() As Integer
        Get
            Return _FeeGroupID
        End Get
        Set(ByVal Value As Integer)
            If _FeeGroupID <> Value Then
                ' Clearing the cached fee list before the key changes makes the next FeeGroupFees
                ' read build and reload it for the new FeeGroupID, not keep fees loaded for the
                ' old one.
                _FKT_FeeGroupFees = Nothing ' if part of the key has changed, nuke all the children to reload when needed
                ' ValueChanged runs before the assignment so it still sees the old value in the
                ' field alongside the new one; the same order holds in every setter below.
                Call ValueChanged("FeeGroupID", _FeeGroupID, Value)
                _FeeGroupID = Value
                ' _bSuppressDirty only silences the event; ValueChanged has already been called
                ' and the field is still assigned.
                If _bSuppressDirty = False Then
                    RaiseEvent FeeGroupIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    '''<Summary> 
    '''This Property is writeable
    '''Descriptive English description of the Fee Group
    ''' MaxLength: 255, Default Value is ()
    '''</Summary>
    <Category("Database Fields"), _
    FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, _
    PrimaryKey:=False, _
    Description:="Descriptive English description of the Fee Group", _
    MaxLength:=255, _
    DefaultValue:="", _
    NativeType:="varchar", _
    OBTS:=False, _
    ColumnName:="FeeGroupDescription"), _
    Description("Descriptive English description of the Fee Group")> _
    Public Overridable Property FeeGroupDescription() As String
        Get
            Return _FeeGroupDescription
        End Get
        Set(ByVal Value As String)
            ' Nothing is taken as an empty string, so clearing a non-empty description stores an
            ' empty value and clearing an empty one is ignored.
            If Value Is Nothing Then Value = String.Empty
            If _FeeGroupDescription <> Value Then
                ' The limit matches the varchar(255) column and is checked before trimming, so 250
                ' characters plus 6 trailing spaces (256) throws even though the trimmed text
                ' would fit.
                If Value.Length > 255 Then
                    Throw New ElvaRo.MaxLengthExceededException(Value, 255, _
                    Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If
                ' ValueChanged records the untrimmed Value while the field keeps the trimmed text,
                ' so the two can differ by surrounding spaces.
                Call ValueChanged("FeeGroupDescription", _FeeGroupDescription, Value)
                ' Because the test above compares the untrimmed input, setting "abc " over a
                ' stored "abc" still records a change and raises the event, then stores "abc"
                ' again.
                _FeeGroupDescription = Value.Trim()
                If _bSuppressDirty = False Then
                    RaiseEvent FeeGroupDescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    '''<Summary> 
    '''This Property is writeable
    '''CourtTypeID from tblCourtType to link fee groups to court types.
    ''' MaxSize: 4, Default Value is ((0))
    '''</Summary>
    <Category("Database Fields"), _
    FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, _
    PrimaryKey:=False, _
    Description:="CourtTypeID from tblCourtType to link fee groups to court types.", _
    MaxLength:=4, _
    DefaultValue:="((0))", _
    NativeType:="int", _
    OBTS:=False, _
    ColumnName:="CourtTypeID"), _
    Description("CourtTypeID from tblCourtType to link fee groups to court types.")> _
    Public Overridable Property CourtTypeID() As Integer
        Get
            Return _CourtTypeID
        End Get
        Set(ByVal Value As Integer)
            If _CourtTypeID <> Value Then
                Call ValueChanged("CourtTypeID", _CourtTypeID, Value)
                _CourtTypeID = Value
                If _bSuppressDirty = False Then
                    RaiseEvent CourtTypeIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    '''<Summary> 
    '''This Property is writeable
    '''Default Group Fine amount, if applicable
    ''' MaxSize: 8, Default Value is ((0))
    '''</Summary>
    <Category("Database Fields"), _
    FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Currency, _
    PrimaryKey:=False, _
    Description:="Default Group Fine amount, if applicable", _
    MaxLength:=8, _
    DefaultValue:="((0))", _
    NativeType:="money", _
    OBTS:=False, _
    ColumnName:="DefaultBaseFineAmount"), _
    Description("Default Group Fine amount, if applicable")> _
    Public Overridable Property DefaultBaseFineAmount() As Decimal
        Get
            Return _DefaultBaseFineAmount
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal equality ignores scale, so setting 5.00 over a stored 5.0 is not a change
            ' and nothing is recorded or raised.
            If _DefaultBaseFineAmount <> Value Then
                Call ValueChanged("DefaultBaseFineAmount", _DefaultBaseFineAmount, Value)
                _DefaultBaseFineAmount = Value
                If _bSuppressDirty = False Then
                    RaiseEvent DefaultBaseFineAmountChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    '''<Summary> 
    '''This Property is writeable
    '''Order in which to display fees incourt.
    ''' MaxSize: 4, Default Value is ()
    '''</Summary>
    <Category("Database Fields"), _
    FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, _
    PrimaryKey:=False, _
    Description:="Order in which to display fees incourt.", _
    MaxLength:=4, _
    DefaultValue:="", _
    NativeType:="int", _
    OBTS:=False, _
    ColumnName:="DisplayOrder"), _
    Description("Order in which to display fees incourt.")> _
    Public Overridable Property DisplayOrder() As Integer
        Get
            Return _DisplayOrder
        End Get
        Set(ByVal Value As Integer)
            If _DisplayOrder <> Value Then
                Call ValueChanged("DisplayOrder", _DisplayOrder, Value)
                _DisplayOrder = Value
                If _bSuppressDirty = False Then
                    RaiseEvent DisplayOrderChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    '''<Summary> 
    '''This Property is writeable
    '''Party ID that created this record
    ''' MaxSize: 4, Default Value is ((0))
    '''</Summary>
    <Category("Database Fields"), _
    FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, _
    PrimaryKey:=False, _
    Description:="Party ID that created this record", _
    MaxLength:=4, _
    DefaultValue:="((0))", _
    NativeType:="int", _
    OBTS:=False, _
    ColumnName:="CreateByUserID"), _
    Description("Party ID that created this record")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If _CreateByUserID <> Value Then
                Call ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If _bSuppressDirty = False Then
                    RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    '''<Summary> 
    '''This Property is writeable
    '''The date/time this record was created.
    ''' MaxSize: 8, Default Value is (getdate())
    '''</Summary>
    <Category("Database Fields"), _
    FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, _
    PrimaryKey:=False, _
    Description:="The date/time this record was created.", _
    MaxLength:=8, _
    DefaultValue:="(getdate())", _
    NativeType:="datetime", _
    OBTS:=False, _
    ColumnName:="CreateDate"), _
    Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' An unset date holds DateTime.MinValue, since Nothing for a DateTime is its default.
            ' DateTime equality compares ticks only, so a value differing only in Kind is not a
            ' change.
            If _CreateDate <> Value Then
                Call ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If _bSuppressDirty = False Then
                    RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    '''<Summary> 
    '''This Property is writeable
    '''Party ID that last modified this record.
    ''' MaxSize: 4, Default Value is ((0))
    '''</Summary>
    <Category("Database Fields"), _
    FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, _
    PrimaryKey:=False, _
    Description:="Party ID that last modified this record.", _
    MaxLength:=4, _
    DefaultValue:="((0))", _
    NativeType:="int", _
    OBTS:=False, _
    ColumnName:="ModifyByUserID"), _
    Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID <> Value Then
                Call ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If _bSuppressDirty = False Then
                    RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    '''<Summary> 
    '''This Property is writeable
    '''The last date/time this record was modified.
    ''' MaxSize: 8, Default Value is (getdate())
    '''</Summary>
    <Category("Database Fields"), _
    FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.DateTime, _
    PrimaryKey:=False, _
    Description:="The last date/time this record was modified.", _
    MaxLength:=8, _
    DefaultValue:="(getdate())", _
    NativeType:="datetime", _
    OBTS:=False, _
    ColumnName:="ModifyDate"), _
    Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            If _ModifyDate <> Value Then
                Call ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If _bSuppressDirty = False Then
                    RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>tblFeeGroup Primary Key ID for this instance of this object.</summary>
    Protected _FeeGroupID As Integer = 0
    ''' <summary>tblFeeGroup Descriptive English description of the Fee Group - MaxLength 255</summary>
    Protected _FeeGroupDescription As String = String.Empty
    ''' <summary>tblFeeGroup CourtTypeID from tblCourtType to link fee groups to court types.</summary>
    Protected _CourtTypeID As Integer = 0
    ''' <summary>tblFeeGroup Default Group Fine amount, if applicable</summary>
    Protected _DefaultBaseFineAmount As Decimal = 0
    ''' <summary>tblFeeGroup Order in which to display fees incourt.</summary>
    Protected _DisplayOrder As Integer = 0
    ''' <summary>tblFeeGroup Party ID that created this record</summary>
    Protected _CreateByUserID As Integer = 0
    ''' <summary>tblFeeGroup The date/time this record was created.</summary>
    Protected _CreateDate As DateTime = Nothing
    ''' <summary>tblFeeGroup Party ID that last modified this record.</summary>
    Protected _ModifyByUserID As Integer = 0
    ''' <summary>tblFeeGroup The last date/time this record was modified.</summary>
    Protected _ModifyDate As DateTime = Nothing

#End Region

#Region " Child Tables Objects and Properties "

    ''' <Summary>
    ''' The Fees For this Fee Group
    ''' 
    ''' This Collection cFeeGroupFees is filled on first access, based on FeeGroupID
    ''' </Summary>
    Protected _FKT_FeeGroupFees As cFeeGroupFees = Nothing
    ''' <Summary>
    ''' Returns a Collection of rows from dbo.tblFeeGroupFee
    ''' based on values of FeeGroupID 
    ''' </Summary>
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblFeeGroupFee", "FeeGroupID", "tblFeeGroup", "FeeGroupID", CascadeSave:=True), Category("ForeignKeyChildProperty"), Description("Returns a Collection of rows from dbo.tblFeeGroup (Fee group table to add multiple fee types to a case.) based on values of FeeGroupID ")> _
    Public Overridable ReadOnly Property FeeGroupFees() As cFeeGroupFees
        Get
            If _FKT_FeeGroupFees Is Nothing Then ' Create Collection
                ' This passes the _GlobalClass field, not the GlobalClass property, so the child
                ' receives Nothing when this item relies on the shared globals.
                _FKT_FeeGroupFees = New cFeeGroupFees(_DB_, _GlobalClass)
                ' An unsaved record (ID 0 or below) gets an empty collection with no query. The
                ' collection stays cached afterwards, so saving and getting an ID does not reload
                ' it by itself.
                If Me.ID > 0 Then
                    ' Loads the Collection only for a saved record
                    Dim sSQL As String = "SELECT " & _FKT_FeeGroupFees.GetCSVListofDBFields & " FROM " & _
                    _FKT_FeeGroupFees.GetTableName & _
                    " WITH (NOLOCK) WHERE FeeGroupID = @FeeGroupID"
                    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
                    ' FeeGroupID and ID read the same field, so this matches the ID > 0 test
                    ' above.
                    cmd.Parameters.Add(_DB.Param("@FeeGroupID", FeeGroupID))
                    Try
                        _FKT_FeeGroupFees.Load(cmd)
                    Catch
                        _FKT_FeeGroupFees = Nothing
                        Throw
                    Finally
                        cmd.Dispose()
                    End Try
                    cmd = Nothing
                End If
                ' Both parent links are set after the load and before InitChildClass, so the child
                ' is wired to this item whether or not any rows were loaded.
                _FKT_FeeGroupFees.ParentItem = Me
                _FKT_FeeGroupFees.ParentFeeGroup = Me
                ' Make this cFeeGroupFees object listen to this tblFeeGroup change event if other wise not listening to property changed events.
                Call Me.InitChildClass(_FKT_FeeGroupFees)
            End If
            Return _FKT_FeeGroupFees
        End Get
    End Property  ' FeeGroupFees




#End Region

#Region " Accessor Classes Code "


    ''' <summary>
    ''' The cached fee collection is dropped, not disposed; a later FeeGroupFees read would build a
    ''' new one.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKT_FeeGroupFees = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
