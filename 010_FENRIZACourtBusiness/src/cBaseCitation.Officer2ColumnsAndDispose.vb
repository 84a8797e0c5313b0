' Six database-backed citation fields and a disposal override make up this part of the class.
' Every property keeps its value in a private backing field and only acts in its setter when the
' new value differs from the stored one. In that case the setter first calls ValueChanged with the
' old and new values, then stores the value, and raises the property's own Changed event only
' while _bSuppressDirty is False. The two string properties also check their column length before
' anything changes and store the value trimmed.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo


#Region "cCitation"

Partial Public MustInherit Class cBaseCitation
    Inherits FENRIZABaseClassItem

#Region "Declarations"

#End Region

#Region "Event Declarations"

#End Region

#Region "Public Properties"

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not this offense occured in a school zone and the fine should be increased.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="SchoolZone")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Flag to indicate whether or not this offense occured in a school zone and the fine should be increased.")> _
    Public Overridable Property SchoolZone() As Boolean
        Get
            Return _SchoolZone
        End Get
        Set(ByVal Value As Boolean)
            ' Assigning the value already held does nothing: ValueChanged is not called and no
            ' event is raised.
            If _SchoolZone <> Value Then
                ' ValueChanged is called before the field is overwritten, so it is given both the
                ' old and the new value.
                ValueChanged("SchoolZone", _SchoolZone, Value)
                _SchoolZone = Value

                ' _bSuppressDirty only blocks the Changed event; ValueChanged above still runs and
                ' the field is still updated.
                If _bSuppressDirty = False Then
                    RaiseEvent SchoolZoneChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Model of the vehicle.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VehicleModel")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Model of the vehicle.")> _
    Public Overridable Property VehicleModel() As String
        Get
            Return _VehicleModel
        End Get
        Set(ByVal Value As String)
            If _VehicleModel <> Value Then
                ' The limit is checked against the untrimmed value, so 48 letters plus three
                ' trailing spaces (51 characters) throws even though the trimmed text would fit.
                ' Because the throw comes first, the field, ValueChanged and the event are all
                ' left untouched on failure.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If

                ValueChanged("VehicleModel", _VehicleModel, Value)
                ' Only the trimmed text is stored. If the field holds "Ford" and "Ford " is
                ' assigned later, the two still differ, so ValueChanged and the event run again
                ' and the stored value stays "Ford".
                _VehicleModel = Value.Trim

                If _bSuppressDirty = False Then
                    RaiseEvent VehicleModelChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is a plain Integer, so a citation without a second officer holds 0 unless other code
    ''' sets it.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID from tblParty to indicate 2nd officer associated with the citation.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Officer2ID")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("PartyID from tblParty to indicate 2nd officer associated with the citation.")> _
    Public Overridable Property Officer2ID() As Integer
        Get
            Return _Officer2ID
        End Get
        Set(ByVal Value As Integer)
            If _Officer2ID <> Value Then
                ValueChanged("Officer2ID", _Officer2ID, Value)
                _Officer2ID = Value

                If _bSuppressDirty = False Then
                    RaiseEvent Officer2IDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Additional Information for the 2nd Officer, ie, Legacy Information, etc.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Officer2Information")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Additional Information for the 2nd Officer, ie, Legacy Information, etc.")> _
    Public Overridable Property Officer2Information() As String
        Get
            Return _Officer2Information
        End Get
        Set(ByVal Value As String)
            If _Officer2Information <> Value Then
                ' The 255 limit matches MaxLength in the DBColumn attribute above and, like
                ' VehicleModel, is checked on the untrimmed value.
                If Value.Length > 255 Then
                    Throw New MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                End If

                ValueChanged("Officer2Information", _Officer2Information, Value)
                _Officer2Information = Value.Trim

                If _bSuppressDirty = False Then
                    RaiseEvent Officer2InformationChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column default given to DBColumn is "((0))", while the backing Boolean starts as False.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if worker's were present on a construction zone speed violation citation.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="WorkersPresent")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Indicates if worker's were present on a construction zone speed violation citation.")> _
    Public Overridable Property WorkersPresent() As Boolean
        Get
            Return _WorkersPresent
        End Get
        Set(ByVal Value As Boolean)
            If _WorkersPresent <> Value Then
                ValueChanged("WorkersPresent", _WorkersPresent, Value)
                _WorkersPresent = Value

                If _bSuppressDirty = False Then
                    RaiseEvent WorkersPresentChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Any Integer is accepted here, including 0 or negative numbers, because the setter does no
    ''' range check.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Expiration month of the license plate. ", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="VehicleTagExpirationMonth")> _
    <System.ComponentModel.Category("Database Fields"), _
    System.ComponentModel.Description("Expiration month of the license plate. ")> _
    Public Overridable Property VehicleTagExpirationMonth() As Integer
        Get
            Return _VehicleTagExpirationMonth
        End Get
        Set(ByVal Value As Integer)
            If _VehicleTagExpirationMonth <> Value Then
                ValueChanged("VehicleTagExpirationMonth", _VehicleTagExpirationMonth, Value)
                _VehicleTagExpirationMonth = Value

                If _bSuppressDirty = False Then
                    RaiseEvent VehicleTagExpirationMonthChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region


#Region "Public Methods"

    ''' <summary>
    ''' The base class is disposed first, so its cleanup still runs while _GlobalClass is set.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        ' Setting _GlobalClass to Nothing after disposal drops this object's reference to it.
        _GlobalClass = Nothing
    End Sub

#End Region

End Class

#End Region
