Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Column properties of tblCitation whose fields (_X) and change events (XChanged) the other
''' cBaseCitation pieces declare. Every setter follows the order of the other pieces: skip when equal,
''' check the length of text columns, report through ValueChanged, store, then raise the
''' column's own event unless _bSuppressDirty is set.
''' </summary>
Partial Public MustInherit Class cBaseCitation

    ''' <summary>
    ''' Gives each tblCitation column a typed property whose setter keeps the stored field, the
    ''' ValueChanged report and the per-column event in step. An assignment passes through VB's =
    ''' test first. Text columns then get a length check against the same limit their DBColumn
    ''' attribute declares. After that come ValueChanged with the old and incoming values, the
    ''' store, and the event. Because the old value is passed before the store and the event fires
    ''' after it, ValueChanged sees the prior state while event handlers read the new one.
    ''' CitationID is the only column whose attribute marks it PrimaryKey.
    ''' </summary>
    <DBColumn(False, System.Data.DbType.Int32, PrimaryKey:=True, Description:="CitationID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CitationID")> _
    <System.ComponentModel.Description("CitationID")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CitationID() As Integer
        Get
            ' The getter returns the field as stored, with no load or conversion, so it reflects
            ' the last accepted assignment even while _bSuppressDirty is set.
            Return _CitationID
        End Get
        Set(ByVal Value As Integer)
            ' Setting the value already held exits here without calling ValueChanged or raising
            ' the event; for example, CitationID 42 set to 42 does nothing.
            If Not _CitationID = Value Then
                ' The old value must be read here, before the next line overwrites the field;
                ' passed afterwards, ValueChanged would receive the new value twice.
                Me.ValueChanged("CitationID", _CitationID, Value)
                _CitationID = Value
                ' _bSuppressDirty gates only the event. ValueChanged above has already run and the
                ' field is already stored, so a suppressed assignment still reaches ValueChanged
                ' and still changes the value.
                If Not Me._bSuppressDirty Then RaiseEvent CitationIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="CaseID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")> _
    <System.ComponentModel.Description("CaseID")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CaseID() As Integer
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Integer)
            ' As with every Integer column here, any Int32 passes, including zero and negatives;
            ' the setter does no range check on the id it holds.
            If Not _CaseID = Value Then
                Me.ValueChanged("CaseID", _CaseID, Value)
                _CaseID = Value
                If Not Me._bSuppressDirty Then RaiseEvent CaseIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="CaseDocketID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseDocketID")> _
    <System.ComponentModel.Description("CaseDocketID")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CaseDocketID() As Integer
        Get
            Return _CaseDocketID
        End Get
        Set(ByVal Value As Integer)
            If Not _CaseDocketID = Value Then
                Me.ValueChanged("CaseDocketID", _CaseDocketID, Value)
                _CaseDocketID = Value
                ' Handlers of CaseDocketIDChanged run synchronously inside this setter, so an
                ' exception they throw reaches the caller after the new value is already stored.
                If Not Me._bSuppressDirty Then RaiseEvent CaseDocketIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="TemplateID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TemplateID")> _
    <System.ComponentModel.Description("TemplateID")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property TemplateID() As Integer
        Get
            Return _TemplateID
        End Get
        Set(ByVal Value As Integer)
            If Not _TemplateID = Value Then
                Me.ValueChanged("TemplateID", _TemplateID, Value)
                _TemplateID = Value
                If Not Me._bSuppressDirty Then RaiseEvent TemplateIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="TemplateHighlightID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TemplateHighlightID")> _
    <System.ComponentModel.Description("TemplateHighlightID")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property TemplateHighlightID() As Integer
        Get
            Return _TemplateHighlightID
        End Get
        Set(ByVal Value As Integer)
            If Not _TemplateHighlightID = Value Then
                Me.ValueChanged("TemplateHighlightID", _TemplateHighlightID, Value)
                _TemplateHighlightID = Value
                If Not Me._bSuppressDirty Then RaiseEvent TemplateHighlightIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="CitationNumber", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CitationNumber")> _
    <System.ComponentModel.Description("CitationNumber")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CitationNumber() As String
        Get
            Return _CitationNumber
        End Get
        Set(ByVal Value As String)
            ' VB's = on strings treats Nothing and "" as equal. Setting "" over Nothing, or
            ' Nothing over "", is therefore skipped, and the field keeps whichever of the two it
            ' held.
            If Not _CitationNumber = Value Then
                ' The length test runs on the untrimmed input, before ValueChanged and the store,
                ' so an overlong value throws with the field, report and event untouched. A
                ' 250-character number padded with 6 spaces (256) throws even though its trimmed
                ' form would fit. Inside a property setter GetCurrentMethod.Name yields the
                ' accessor name, here set_CitationNumber.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' ValueChanged receives the raw Value, not the trimmed text stored on the next
                ' line, so " A1 " is reported while "A1" is kept.
                Me.ValueChanged("CitationNumber", _CitationNumber, Value)
                ' Trim runs only for non-Nothing input; Nothing is stored as is. Because the guard
                ' compares the untrimmed input, setting "A1 " over a stored "A1" passes it,
                ' reports a change and raises the event, though the stored text stays "A1".
                _CitationNumber = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent CitationNumberChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="CheckDigit", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CheckDigit")> _
    <System.ComponentModel.Description("CheckDigit")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CheckDigit() As String
        Get
            Return _CheckDigit
        End Get
        Set(ByVal Value As String)
            If Not _CheckDigit = Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("CheckDigit", _CheckDigit, Value)
                ' Whitespace-only input such as "   " trims to "", so the stored value can be ""
                ' even though the guard saw a different string.
                _CheckDigit = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent CheckDigitChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="JurisdictionID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="JurisdictionID")> _
    <System.ComponentModel.Description("JurisdictionID")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property JurisdictionID() As Integer
        Get
            Return _JurisdictionID
        End Get
        Set(ByVal Value As Integer)
            If Not _JurisdictionID = Value Then
                Me.ValueChanged("JurisdictionID", _JurisdictionID, Value)
                _JurisdictionID = Value
                If Not Me._bSuppressDirty Then RaiseEvent JurisdictionIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="ViolationCityName", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationCityName")> _
    <System.ComponentModel.Description("ViolationCityName")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property ViolationCityName() As String
        Get
            Return _ViolationCityName
        End Get
        Set(ByVal Value As String)
            If Not _ViolationCityName = Value Then
                ' The limit of 255 matches the attribute's MaxLength; a city name of exactly 255
                ' characters passes, and one of 256 throws.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("ViolationCityName", _ViolationCityName, Value)
                _ViolationCityName = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent ViolationCityNameChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="AgencyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AgencyID")> _
    <System.ComponentModel.Description("AgencyID")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property AgencyID() As Integer
        Get
            Return _AgencyID
        End Get
        Set(ByVal Value As Integer)
            If Not _AgencyID = Value Then
                Me.ValueChanged("AgencyID", _AgencyID, Value)
                _AgencyID = Value
                If Not Me._bSuppressDirty Then RaiseEvent AgencyIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="ViolationDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ViolationDate")> _
    <System.ComponentModel.Description("ViolationDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property ViolationDate() As Date
        Get
            Return _ViolationDate
        End Get
        Set(ByVal Value As Date)
            ' Date equality compares the full value including the time of day, so the same
            ' calendar day at 14:30 set over a stored midnight value counts as a change.
            If Not _ViolationDate = Value Then
                Me.ValueChanged("ViolationDate", _ViolationDate, Value)
                _ViolationDate = Value
                If Not Me._bSuppressDirty Then RaiseEvent ViolationDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="CommercialVehicle", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="CommercialVehicle")> _
    <System.ComponentModel.Description("CommercialVehicle")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CommercialVehicle() As Boolean
        Get
            Return _CommercialVehicle
        End Get
        Set(ByVal Value As Boolean)
            ' A Boolean has only two values, so any assignment that gets past this test flips the
            ' stored value.
            If Not _CommercialVehicle = Value Then
                Me.ValueChanged("CommercialVehicle", _CommercialVehicle, Value)
                _CommercialVehicle = Value
                If Not Me._bSuppressDirty Then RaiseEvent CommercialVehicleChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The attribute declares a varchar of length 4 while the property holds an Integer. The setter
    ''' enforces no length, so a five-digit value such as 12345 is accepted here.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="VehicleYear", MaxLength:=4, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VehicleYear")> _
    <System.ComponentModel.Description("VehicleYear")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property VehicleYear() As Integer
        Get
            Return _VehicleYear
        End Get
        Set(ByVal Value As Integer)
            If Not _VehicleYear = Value Then
                Me.ValueChanged("VehicleYear", _VehicleYear, Value)
                _VehicleYear = Value
                If Not Me._bSuppressDirty Then RaiseEvent VehicleYearChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="VehicleMake", MaxLength:=15, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VehicleMake")> _
    <System.ComponentModel.Description("VehicleMake")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property VehicleMake() As String
        Get
            Return _VehicleMake
        End Get
        Set(ByVal Value As String)
            If Not _VehicleMake = Value Then
                ' A make of 16 or more characters throws before anything changes; a 15-character
                ' make passes and is then trimmed.
                If Value IsNot Nothing AndAlso Value.Length > 15 Then Throw New ElvaRo.MaxLengthExceededException(Value, 15, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("VehicleMake", _VehicleMake, Value)
                _VehicleMake = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent VehicleMakeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="VehicleStyle", MaxLength:=10, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VehicleStyle")> _
    <System.ComponentModel.Description("VehicleStyle")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property VehicleStyle() As String
        Get
            Return _VehicleStyle
        End Get
        Set(ByVal Value As String)
            If Not _VehicleStyle = Value Then
                ' The limit of 10 matches the attribute, and the check counts leading and trailing
                ' spaces before Trim removes them.
                If Value IsNot Nothing AndAlso Value.Length > 10 Then Throw New ElvaRo.MaxLengthExceededException(Value, 10, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("VehicleStyle", _VehicleStyle, Value)
                _VehicleStyle = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent VehicleStyleChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="VehicleColor", MaxLength:=7, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VehicleColor")> _
    <System.ComponentModel.Description("VehicleColor")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property VehicleColor() As String
        Get
            Return _VehicleColor
        End Get
        Set(ByVal Value As String)
            If Not _VehicleColor = Value Then
                ' With a limit of 7, "Burgundy" (8 characters) throws, while "Maroon" (6) is
                ' stored.
                If Value IsNot Nothing AndAlso Value.Length > 7 Then Throw New ElvaRo.MaxLengthExceededException(Value, 7, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("VehicleColor", _VehicleColor, Value)
                _VehicleColor = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent VehicleColorChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The attribute lists a varchar column of length 1, but the property is Boolean. No length
    ''' check applies here, and the setter stores only True or False.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="HazardousMaterials", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="HazardousMaterials")> _
    <System.ComponentModel.Description("HazardousMaterials")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property HazardousMaterials() As Boolean
        Get
            Return _HazardousMaterials
        End Get
        Set(ByVal Value As Boolean)
            If Not _HazardousMaterials = Value Then
                Me.ValueChanged("HazardousMaterials", _HazardousMaterials, Value)
                _HazardousMaterials = Value
                If Not Me._bSuppressDirty Then RaiseEvent HazardousMaterialsChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="VehicleTagNumber", MaxLength:=10, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VehicleTagNumber")> _
    <System.ComponentModel.Description("VehicleTagNumber")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property VehicleTagNumber() As String
        Get
            Return _VehicleTagNumber
        End Get
        Set(ByVal Value As String)
            If Not _VehicleTagNumber = Value Then
                ' Trim removes only leading and trailing white space, so a tag such as "ABC 1234"
                ' keeps its inner space and, at 8 characters, passes the limit of 10.
                If Value IsNot Nothing AndAlso Value.Length > 10 Then Throw New ElvaRo.MaxLengthExceededException(Value, 10, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("VehicleTagNumber", _VehicleTagNumber, Value)
                _VehicleTagNumber = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent VehicleTagNumberChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="VehicleTrailerTagNumber", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VehicleTrailerTagNumber")> _
    <System.ComponentModel.Description("VehicleTrailerTagNumber")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property VehicleTrailerTagNumber() As String
        Get
            Return _VehicleTrailerTagNumber
        End Get
        Set(ByVal Value As String)
            If Not _VehicleTrailerTagNumber = Value Then
                ' The trailer tag allows 50 characters against 10 for VehicleTagNumber. A tag of
                ' 11 to 50 characters is accepted here but throws if assigned to VehicleTagNumber.
                If Value IsNot Nothing AndAlso Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("VehicleTrailerTagNumber", _VehicleTrailerTagNumber, Value)
                _VehicleTrailerTagNumber = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent VehicleTrailerTagNumberChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="VehicleState", MaxLength:=2, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VehicleState")> _
    <System.ComponentModel.Description("VehicleState")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property VehicleState() As String
        Get
            Return _VehicleState
        End Get
        Set(ByVal Value As String)
            If Not _VehicleState = Value Then
                ' The two-character limit is tested before trimming, so "GA " (3 characters)
                ' throws even though "GA" would fit; input must arrive already trimmed to pass.
                If Value IsNot Nothing AndAlso Value.Length > 2 Then Throw New ElvaRo.MaxLengthExceededException(Value, 2, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("VehicleState", _VehicleState, Value)
                _VehicleState = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent VehicleStateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The attribute's MaxLength of 255 on a varchar is not enforced, because the property is an
    ''' Integer and its setter has no length check.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="VehicleTagExpirationYear", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VehicleTagExpirationYear")> _
    <System.ComponentModel.Description("VehicleTagExpirationYear")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property VehicleTagExpirationYear() As Integer
        Get
            Return _VehicleTagExpirationYear
        End Get
        Set(ByVal Value As Integer)
            If Not _VehicleTagExpirationYear = Value Then
                Me.ValueChanged("VehicleTagExpirationYear", _VehicleTagExpirationYear, Value)
                _VehicleTagExpirationYear = Value
                If Not Me._bSuppressDirty Then RaiseEvent VehicleTagExpirationYearChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="CompanionCitation", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CompanionCitation")> _
    <System.ComponentModel.Description("CompanionCitation")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CompanionCitation() As Boolean
        Get
            Return _CompanionCitation
        End Get
        Set(ByVal Value As Boolean)
            ' Like HazardousMaterials, this Boolean is declared over a varchar column of length 1
            ' and is stored without any length check.
            If Not _CompanionCitation = Value Then
                Me.ValueChanged("CompanionCitation", _CompanionCitation, Value)
                _CompanionCitation = Value
                If Not Me._bSuppressDirty Then RaiseEvent CompanionCitationChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="ViolationLocation", MaxLength:=35, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationLocation")> _
    <System.ComponentModel.Description("ViolationLocation")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property ViolationLocation() As String
        Get
            Return _ViolationLocation
        End Get
        Set(ByVal Value As String)
            If Not _ViolationLocation = Value Then
                ' A location longer than 35 characters throws, and trailing spaces count toward
                ' the 35 because the test comes before Trim.
                If Value IsNot Nothing AndAlso Value.Length > 35 Then Throw New ElvaRo.MaxLengthExceededException(Value, 35, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("ViolationLocation", _ViolationLocation, Value)
                _ViolationLocation = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent ViolationLocationChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="DistanceFeet", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DistanceFeet")> _
    <System.ComponentModel.Description("DistanceFeet")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property DistanceFeet() As Integer
        Get
            Return _DistanceFeet
        End Get
        Set(ByVal Value As Integer)
            ' Any Int32 passes, including negative distances, while zero set over a stored zero is
            ' skipped by the guard.
            If Not _DistanceFeet = Value Then
                Me.ValueChanged("DistanceFeet", _DistanceFeet, Value)
                _DistanceFeet = Value
                If Not Me._bSuppressDirty Then RaiseEvent DistanceFeetChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

End Class
