Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo

''' <summary>
''' Further columns of tblEfileParty and its child tables tblEFilePartyAddress and tblEFilePartyPhone, in the
''' style of the other cBaseEfileParty piece: each column has a field, a change event and a DBColumn property.
''' </summary>
Partial Public MustInherit Class cBaseEfileParty

    ''' <summary>
    ''' Defaults apply until a value is set or loaded: String.Empty, 0 and False. The two _FKT_
    ''' caches stay Nothing until their property is first read.
    ''' </summary>
    Protected _AliasName As String = String.Empty
    Protected _Country As String = String.Empty
    Protected _CountryCode As String = String.Empty
    Protected _CreateByUserID As Integer = 0
    Protected _ServiceRequested As Boolean = False
    ''' <summary>
    ''' Cache for the address children. It is reset to Nothing if the load fails, so a failed load
    ''' is never kept.
    ''' </summary>
    Protected _FKT_EFilePartyAddresss As cEFilePartyAddresss = Nothing
    Protected _FKT_EFilePartyPhones As cEFilePartyPhones = Nothing

    ''' <summary>Event fired when the value in the "AliasName" field changes.</summary>
    Public Event AliasNameChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="AliasName", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AliasName")> _
    Public Overridable Property AliasName() As String
        Get
            Return _AliasName
        End Get
        Set(ByVal Value As String)
            ' VB string inequality treats Nothing and String.Empty as equal. Assigning Nothing to
            ' an empty AliasName is therefore a no-op and raises no event.
            If _AliasName <> Value Then
                ' The length check runs before ValueChanged. A 256-character value throws
                ' MaxLengthExceededException and leaves the field, the change record and the event
                ' untouched. A Nothing value skips the check.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' ValueChanged receives the old value while the field still holds it. For example,
                ' going from "A" to "B" passes ("AliasName", "A", "B") and only then stores "B".
                Me.ValueChanged("AliasName", _AliasName, Value)
                _AliasName = Value
                ' _bSuppressDirty gates only the event. The field still changes and ValueChanged
                ' is still called.
                If Not Me._bSuppressDirty Then
                    RaiseEvent AliasNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Country" field changes.</summary>
    Public Event CountryChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Country", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Country")> _
    Public Overridable Property Country() As String
        Get
            Return _Country
        End Get
        Set(ByVal Value As String)
            If _Country <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("Country", _Country, Value)
                _Country = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CountryChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CountryCode" field changes.</summary>
    Public Event CountryCodeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="CountryCode", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CountryCode")> _
    Public Overridable Property CountryCode() As String
        Get
            Return _CountryCode
        End Get
        Set(ByVal Value As String)
            If _CountryCode <> Value Then
                ' The limit here is 50, not 255. A 50-character code is stored, while a
                ' 51-character code throws before anything changes.
                If Value IsNot Nothing AndAlso Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("CountryCode", _CountryCode, Value)
                _CountryCode = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CountryCodeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CreateByUserID" field changes.</summary>
    Public Event CreateByUserIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CreateByUserID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' An integer setter has no length check. The only guard is equality, so assigning the
            ' current value does nothing.
            If _CreateByUserID <> Value Then
                Me.ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ServiceRequested" field changes.</summary>
    Public Event ServiceRequestedChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="ServiceRequested", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ServiceRequested")> _
    Public Overridable Property ServiceRequested() As Boolean
        Get
            Return _ServiceRequested
        End Get
        Set(ByVal Value As Boolean)
            ' A Boolean flips only when the new value differs. Setting True twice records one
            ' change and raises one event.
            If _ServiceRequested <> Value Then
                Me.ValueChanged("ServiceRequested", _ServiceRequested, Value)
                _ServiceRequested = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ServiceRequestedChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblEFilePartyAddress based on values of EfilePartyID
    ''' </summary>
    <ForeignKeyTable("tblEFilePartyAddress", "EFilePartyID", "tblEfileParty", "EfilePartyID", CascadeSave:=True), _
     Description("Returns a Collection of rows from dbo.tblEFilePartyAddress based on values of EfilePartyID "), _
     Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property EFilePartyAddresss() As cEFilePartyAddresss
        Get
            ' Lazy load: the query runs at most once, on first access. A row not saved yet
            ' (ID 0) gets an empty collection whose new items are saved with it (CascadeSave).
            If _FKT_EFilePartyAddresss Is Nothing Then
                _FKT_EFilePartyAddresss = New cEFilePartyAddresss(_DB_, _GlobalClass)
                ' ID returns _EfilePartyID. When it is 0 the row has not been saved, so no query
                ' runs and the collection stays empty.
                If ID > 0 Then
                    Dim loSQL As String = "SELECT " & _FKT_EFilePartyAddresss.GetCSVListofDBFields & " FROM " & _FKT_EFilePartyAddresss.GetTableName & " WITH (NOLOCK) WHERE EFilePartyID = @EFilePartyID"
                    Dim loCmd As System.Data.Common.DbCommand = _DB.GetCommand(loSQL)
                    ' Binds EfilePartyID, which reads the same backing field as the ID tested
                    ' above.
                    loCmd.Parameters.Add(_DB.Param("@EFilePartyID", EfilePartyID))
                    Try
                        _FKT_EFilePartyAddresss.Load(loCmd)
                    Catch
                        ' Clearing the cache before rethrowing makes the next read retry the query
                        ' instead of returning a partly loaded collection.
                        _FKT_EFilePartyAddresss = Nothing
                        Throw
                    Finally
                        ' The command is disposed whether Load succeeds or throws.
                        loCmd.Dispose()
                    End Try
                End If
                ' Parent links are set on every new collection, whether it was loaded or left
                ' empty, so items added later can reach this row.
                _FKT_EFilePartyAddresss.ParentItem = Me
                ' CType needs the running object to be a cEfileParty. Any other subclass of
                ' cBaseEfileParty throws InvalidCastException here.
                _FKT_EFilePartyAddresss.ParentEfileParty = CType(Me, cEfileParty)
                ' Runs once per cache fill, after the parent links are in place.
                InitChildClass(_FKT_EFilePartyAddresss)
            End If
            Return _FKT_EFilePartyAddresss
        End Get
    End Property

    ''' <summary>
    ''' Returns a Collection of rows from dbo.tblEFilePartyPhone based on values of EfilePartyID
    ''' </summary>
    <ForeignKeyTable("tblEFilePartyPhone", "EFilePartyID", "tblEfileParty", "EfilePartyID", CascadeSave:=True), _
     Description("Returns a Collection of rows from dbo.tblEFilePartyPhone based on values of EfilePartyID "), _
     Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property EFilePartyPhones() As cEFilePartyPhones
        Get
            ' Lazy load: the query runs at most once, on first access. A row not saved yet
            ' (ID 0) gets an empty collection whose new items are saved with it (CascadeSave).
            If _FKT_EFilePartyPhones Is Nothing Then
                ' Same pattern as the address collection, built with this row's database and
                ' global references.
                _FKT_EFilePartyPhones = New cEFilePartyPhones(_DB_, _GlobalClass)
                ' An unsaved row (ID 0) skips the query. Phones added to the empty collection are
                ' attached to this parent.
                If ID > 0 Then
                    Dim loSQL As String = "SELECT " & _FKT_EFilePartyPhones.GetCSVListofDBFields & " FROM " & _FKT_EFilePartyPhones.GetTableName & " WITH (NOLOCK) WHERE EFilePartyID = @EFilePartyID"
                    Dim loCmd As System.Data.Common.DbCommand = _DB.GetCommand(loSQL)
                    loCmd.Parameters.Add(_DB.Param("@EFilePartyID", EfilePartyID))
                    Try
                        _FKT_EFilePartyPhones.Load(loCmd)
                    Catch
                        ' A failed phone load leaves the cache Nothing, so the next read of
                        ' EFilePartyPhones queries again.
                        _FKT_EFilePartyPhones = Nothing
                        Throw
                    Finally
                        loCmd.Dispose()
                    End Try
                End If
                _FKT_EFilePartyPhones.ParentItem = Me
                ' Throws InvalidCastException if this instance is not a cEfileParty.
                _FKT_EFilePartyPhones.ParentEfileParty = CType(Me, cEfileParty)
                InitChildClass(_FKT_EFilePartyPhones)
            End If
            Return _FKT_EFilePartyPhones
        End Get
    End Property

End Class
