' Exposes the columns of one tblJALVEVIA row as overridable properties, each backed by a private
' field and tagged with a DBColumn attribute giving its column name, DbType, native type and
' maximum length. Every string setter follows one path: stop if the value is unchanged, throw
' MaxLengthExceededException when the untrimmed value is longer than the column allows, pass the
' old and raw new value to ValueChanged, store the trimmed value, then raise that column's Changed
' event unless _bSuppressDirty is set. The Integer and Decimal setters take the same path without
' the length check or trimming. The shared _bSuppressDirty flag silences only the events, never
' ValueChanged or the store.
Imports System.Reflection
Imports ElvaRo
Imports FENRIZA.SharedRemoting

#Region "cBaseJALVEVIA"
''' <summary>
''' base - Individual Row Class for the tblJALVEVIA Table
''' </summary>
''' <remarks></remarks>
Partial Public MustInherit Class cBaseJALVEVIA
    Inherits FENRIZABaseClassItem

#Region "DB Fields which should be ReadOnly and set ONLY by the class"

#End Region

#Region "Properties Section for Temporary Use "
#End Region

#Region "DB Fields"
#Region "String Properties"
    ''' <summary>
    ''' placeholder - db type(varchar), max length(1)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationExpiredDriverLicense")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property ViolationExpiredDriverLicense() As String
        Get
            ' Returns the field as stored. A value that came through the setter is already
            ' trimmed, so a single blank assigned here reads back as an empty string: " " has
            ' length 1, passes the length check, and Trim reduces it to "".
            Return _ViolationExpiredDriverLicense
        End Get
        Set(ByVal Value As String)
            ' Visual Basic string inequality treats Nothing and "" as equal, so assigning "" while
            ' the field still holds Nothing stops here, with no length check, no ValueChanged call
            ' and no event.
            If _ViolationExpiredDriverLicense <> Value Then
                ' The limit is measured before trimming, so blanks count: "Y " has length 2 and
                ' throws on this one-character column even though its trimmed form would fit. If
                ' Value is Nothing while the field holds text, the comparison above is true and
                ' reading Length here raises a NullReferenceException instead.
                If Value.Length > 1 Then
                    ' This throw comes before ValueChanged and the assignment, so a rejected value
                    ' leaves both the field and change tracking as they were. Inside a setter,
                    ' GetCurrentMethod names the accessor, so the exception receives
                    ' "set_ViolationExpiredDriverLicense" rather than the bare property name.
                    Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ' ValueChanged receives the old field value and the raw Value before trimming. It
                ' runs whatever _bSuppressDirty holds; only the event further down depends on that
                ' flag.
                ValueChanged("ViolationExpiredDriverLicense", _ViolationExpiredDriverLicense, Value) 'notify of property change

                ' Trimming happens after the notification, so the stored text can be shorter than
                ' the new value ValueChanged was given.
                _ViolationExpiredDriverLicense = Value.Trim
                ' With _bSuppressDirty True, the field is still updated and ValueChanged has still
                ' run; only handlers of ViolationExpiredDriverLicenseChanged miss this change.
                If Not _bSuppressDirty Then RaiseEvent ViolationExpiredDriverLicenseChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'ViolationExpiredDriverLicense 
    '''<summary>
    ''' placeholder - db type(varchar), max length(1)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA 
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationExpDrLicenseLess")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property ViolationExpDrLicenseLess() As String
        Get
            Return _ViolationExpDrLicenseLess
        End Get
        Set(ByVal Value As String)
            ' Assigning the value already stored ends here, so repeating "L" on a field that holds
            ' "L" never reaches ValueChanged and never raises ViolationExpDrLicenseLessChanged a
            ' second time.
            If _ViolationExpDrLicenseLess <> Value Then
                ' Worked case: "L" has length 1 and passes; "LL" has length 2 and throws, with
                ' limit 1 and the name from GetTableName in the exception.
                If Value.Length > 1 Then
                    Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ' This setter neither reads nor changes ViolationExpDrLicenseMore, so the two
                ' columns take their values independently of each other.
                ValueChanged("ViolationExpDrLicenseLess", _ViolationExpDrLicenseLess, Value) 'notify of property change

                _ViolationExpDrLicenseLess = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ViolationExpDrLicenseLessChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'ViolationExpDrLicenseLess 
    '''<summary>
    ''' placeholder - db type(varchar), max length(1)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA 
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationExpDrLicenseMore")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property ViolationExpDrLicenseMore() As String
        Get
            Return _ViolationExpDrLicenseMore
        End Get
        Set(ByVal Value As String)
            If _ViolationExpDrLicenseMore <> Value Then
                If Value.Length > 1 Then
                    Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ' The old value passed here is still the untrimmed-free stored text, because the
                ' assignment to _ViolationExpDrLicenseMore happens only on the next step.
                ValueChanged("ViolationExpDrLicenseMore", _ViolationExpDrLicenseMore, Value) 'notify of property change

                _ViolationExpDrLicenseMore = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ViolationExpDrLicenseMoreChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'ViolationExpDrLicenseMore 
    '''<summary>
    ''' placeholder - db type(varchar), max length(1)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA 
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationInvalidDriverLicense")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property ViolationInvalidDriverLicense() As String
        Get
            Return _ViolationInvalidDriverLicense
        End Get
        Set(ByVal Value As String)
            ' Changing from "Y" to "N" passes this test. Changing from Nothing to "" does not,
            ' because both compare as empty.
            If _ViolationInvalidDriverLicense <> Value Then
                If Value.Length > 1 Then
                    ' The exception is raised with the limit 1 and the accessor name
                    ' "set_ViolationInvalidDriverLicense", and the field keeps its previous value.
                    Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ValueChanged("ViolationInvalidDriverLicense", _ViolationInvalidDriverLicense, Value) 'notify of property change

                _ViolationInvalidDriverLicense = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent ViolationInvalidDriverLicenseChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'ViolationInvalidDriverLicense 
    '''<summary>
    ''' placeholder - db type(varchar), max length(1)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA 
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ViolationSuspendedLicense")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property ViolationSuspendedLicense() As String
        Get
            Return _ViolationSuspendedLicense
        End Get
        Set(ByVal Value As String)
            ' Only a real change continues. With "S" stored, a second "S" stops here and
            ' ViolationSuspendedLicenseChanged is not raised again.
            If _ViolationSuspendedLicense <> Value Then
                If Value.Length > 1 Then
                    Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ValueChanged("ViolationSuspendedLicense", _ViolationSuspendedLicense, Value) 'notify of property change

                _ViolationSuspendedLicense = Value.Trim
                ' The event fires after the field has been updated, so a handler reading
                ' ViolationSuspendedLicense sees the new trimmed value.
                If Not _bSuppressDirty Then RaiseEvent ViolationSuspendedLicenseChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'ViolationSuspendedLicense 
    '''<summary>
    ''' placeholder - db type(varchar), max length(255)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA 
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OtherComments")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property OtherComments() As String
        Get
            Return _OtherComments
        End Get
        Set(ByVal Value As String)
            ' Trailing blanks let this comparison see a change that storage then erases. After
            ' "abc " is stored as "abc", assigning "abc " again finds "abc" <> "abc " true, so
            ' ValueChanged runs once more and OtherCommentsChanged is raised again while the field
            ' stays "abc".
            If _OtherComments <> Value Then
                ' A value of 255 characters is accepted and one of 256 throws, even when the 256th
                ' character is a trailing blank that Trim would have removed.
                If Value.Length > 255 Then
                    Throw New MaxLengthExceededException(Value, 255, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ' For "abc " this call is told the new value is "abc ", although the field ends up
                ' holding "abc".
                ValueChanged("OtherComments", _OtherComments, Value) 'notify of property change

                ' Trim removes blanks at both ends only, so inner spacing in longer comments is
                ' kept exactly as entered.
                _OtherComments = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent OtherCommentsChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'OtherComments 
#End Region
#Region "Int Properties"

    '''<summary>
    ''' placeholder - db type(int), max length(4)
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    '''<remarks>Table - tblJALVEVIA 
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="placeholder", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ViolationCode")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property ViolationCode() As Integer
        Get
            Return _ViolationCode
        End Get
        Set(ByVal Value As Integer)
            ' This is a plain numeric comparison: with 7 stored, assigning 7 again ends here. Any
            ' other Int32, negative numbers included, goes on with no range check, because this
            ' setter does not enforce the attribute's MaxLength of 4.
            If _ViolationCode <> Value Then

                ValueChanged("ViolationCode", _ViolationCode, Value) 'notify of property change

                ' Integers are stored exactly as given, with no Trim step, so the value
                ' ValueChanged saw is the one kept.
                _ViolationCode = Value
                ' ViolationCodeChanged is raised under the same _bSuppressDirty rule as the string
                ' columns.
                If Not _bSuppressDirty Then RaiseEvent ViolationCodeChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'ViolationCode 
#End Region
#Region "String Properties"
    ''' <summary>
    ''' placeholder - db type(varchar), max length(1)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Filler")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property Filler() As String
        Get
            Return _Filler
        End Get
        Set(ByVal Value As String)
            If _Filler <> Value Then
                ' Worked case: "F" passes; "FF" throws before anything is recorded.
                If Value.Length > 1 Then
                    Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ValueChanged("Filler", _Filler, Value) 'notify of property change

                ' A single blank passes the length test and is stored as "", so Filler can end up
                ' empty after a non-empty assignment.
                _Filler = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent FillerChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'Filler 
    '''<summary>
    ''' placeholder - db type(varchar), max length(1)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="StateStatuteIndicator")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property StateStatuteIndicator() As String
        Get
            Return _StateStatuteIndicator
        End Get
        Set(ByVal Value As String)
            If _StateStatuteIndicator <> Value Then
                ' The one-character limit counts the raw input. " S" has length 2 and is rejected
                ' rather than trimmed to "S".
                If Value.Length > 1 Then
                    Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ValueChanged("StateStatuteIndicator", _StateStatuteIndicator, Value) 'notify of property change

                _StateStatuteIndicator = Value.Trim
                ' Handlers of StateStatuteIndicatorChanged run only after the new value is in
                ' place and only while _bSuppressDirty is False.
                If Not _bSuppressDirty Then RaiseEvent StateStatuteIndicatorChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'StateStatuteIndicator 
    '''<summary>
    ''' placeholder - db type(varchar), max length(11)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA 
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=11, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Section")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property Section() As String
        Get
            Return _Section
        End Get
        Set(ByVal Value As String)
            If _Section <> Value Then
                ' A value of 11 characters passes and one of 12 throws. Nothing checks the
                ' content, so any text up to that length is accepted.
                If Value.Length > 11 Then
                    Throw New MaxLengthExceededException(Value, 11, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ValueChanged("Section", _Section, Value) 'notify of property change

                ' A 10-character value with one leading blank passes the length test, because its
                ' length is 11, and is stored as 10 characters.
                _Section = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent SectionChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'Section 
    '''<summary>
    ''' placeholder - db type(varchar), max length(11)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=11, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SubSection")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property SubSection() As String
        Get
            Return _SubSection
        End Get
        Set(ByVal Value As String)
            If _SubSection <> Value Then
                ' SubSection has the same 11-character limit as Section, but the two setters are
                ' independent: neither checks the other's value.
                If Value.Length > 11 Then
                    Throw New MaxLengthExceededException(Value, 11, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ValueChanged("SubSection", _SubSection, Value) 'notify of property change

                ' As with Section, the stored text may be shorter than the assigned text once
                ' surrounding blanks are removed.
                _SubSection = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent SubSectionChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'SubSection 
    '''<summary>
    ''' placeholder - db type(varchar), max length(1)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA 
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CrashY")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property CrashY() As String
        Get
            Return _CrashY
        End Get
        Set(ByVal Value As String)
            ' The setter reads only its own field. Assigning "Y" here leaves CrashN unchanged, so
            ' nothing in this setter stops both from holding "Y".
            If _CrashY <> Value Then
                If Value.Length > 1 Then
                    Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ValueChanged("CrashY", _CrashY, Value) 'notify of property change

                _CrashY = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CrashYChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'CrashY 
    '''<summary>
    ''' placeholder - db type(varchar), max length(1)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA 
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CrashN")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property CrashN() As String
        Get
            Return _CrashN
        End Get
        Set(ByVal Value As String)
            ' CrashN is validated and stored on its own; setting it does not clear or change
            ' CrashY.
            If _CrashN <> Value Then
                If Value.Length > 1 Then
                    Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ValueChanged("CrashN", _CrashN, Value) 'notify of property change

                _CrashN = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CrashNChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'CrashN 
    '''<summary>
    ''' placeholder - db type(varchar), max length(1)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA 
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PropertyDamageY")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property PropertyDamageY() As String
        Get
            Return _PropertyDamageY
        End Get
        Set(ByVal Value As String)
            ' Worked case: from Nothing to "Y" is a change and continues; from Nothing to "" is
            ' not, and stops here.
            If _PropertyDamageY <> Value Then
                If Value.Length > 1 Then
                    Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ValueChanged("PropertyDamageY", _PropertyDamageY, Value) 'notify of property change

                _PropertyDamageY = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent PropertyDamageYChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'PropertyDamageY 
    '''<summary>
    ''' placeholder - db type(varchar), max length(1)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA 
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PropertyDamageN")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property PropertyDamageN() As String
        Get
            Return _PropertyDamageN
        End Get
        Set(ByVal Value As String)
            ' PropertyDamageN is set independently of PropertyDamageY and of PropertyDamageAmount;
            ' no cross-check happens in this setter.
            If _PropertyDamageN <> Value Then
                If Value.Length > 1 Then
                    Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ValueChanged("PropertyDamageN", _PropertyDamageN, Value) 'notify of property change

                _PropertyDamageN = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent PropertyDamageNChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'PropertyDamageN 
#End Region
#Region "Decimal Properties"

    '''<summary>
    ''' placeholder - db type(decimal), max length(9)
    ''' </summary>
    ''' <value>Decimal</value>
    ''' <returns>Decimal</returns>
    '''<remarks>Table - tblJALVEVIA 
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="placeholder", MaxLength:=9, DefaultValue:="", NativeType:="decimal", OBTS:=False, ColumnName:="PropertyDamageAmount")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property PropertyDamageAmount() As Decimal
        Get
            Return _PropertyDamageAmount
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal equality ignores scale. With 1.0 stored, assigning 1.00 stops here and the
            ' field keeps 1.0, so the stored scale does not follow the new value.
            If _PropertyDamageAmount <> Value Then

                ' No length test precedes this call. The attribute's MaxLength of 9 is not checked
                ' by this setter, so a value such as 12345678901.25 reaches ValueChanged and is
                ' stored.
                ValueChanged("PropertyDamageAmount", _PropertyDamageAmount, Value) 'notify of property change

                ' The Decimal is kept as given, with no rounding to a column scale.
                _PropertyDamageAmount = Value
                If Not _bSuppressDirty Then RaiseEvent PropertyDamageAmountChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'PropertyDamageAmount 
#End Region
#Region "String Properties"
    ''' <summary>
    ''' placeholder - db type(varchar), max length(1)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA 
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="InjuryY")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property InjuryY() As String
        Get
            Return _InjuryY
        End Get
        Set(ByVal Value As String)
            ' The same unchanged-value shortcut applies. A repeated "Y" produces neither a
            ' ValueChanged call nor an InjuryYChanged event.
            If _InjuryY <> Value Then
                If Value.Length > 1 Then
                    Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ValueChanged("InjuryY", _InjuryY, Value) 'notify of property change

                _InjuryY = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent InjuryYChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'InjuryY 
    '''<summary>
    ''' placeholder - db type(varchar), max length(1)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA 
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="InjuryN")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property InjuryN() As String
        Get
            Return _InjuryN
        End Get
        Set(ByVal Value As String)
            ' InjuryN is validated and stored without reading InjuryY, so the pair is not kept
            ' mutually exclusive by these setters.
            If _InjuryN <> Value Then
                If Value.Length > 1 Then
                    Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ValueChanged("InjuryN", _InjuryN, Value) 'notify of property change

                _InjuryN = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent InjuryNChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'InjuryN 
    '''<summary>
    ''' placeholder - db type(varchar), max length(1)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA 
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SeriousInjuryY")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property SeriousInjuryY() As String
        Get
            Return _SeriousInjuryY
        End Get
        Set(ByVal Value As String)
            If _SeriousInjuryY <> Value Then
                ' Worked case: "Y" fits the one-character column; "YES" has length 3 and throws
                ' MaxLengthExceededException with limit 1.
                If Value.Length > 1 Then
                    Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ValueChanged("SeriousInjuryY", _SeriousInjuryY, Value) 'notify of property change

                _SeriousInjuryY = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent SeriousInjuryYChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'SeriousInjuryY 
    '''<summary>
    ''' placeholder - db type(varchar), max length(1)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA 
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SeriousInjuryN")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property SeriousInjuryN() As String
        Get
            Return _SeriousInjuryN
        End Get
        Set(ByVal Value As String)
            ' This setter leaves SeriousInjuryY and the plain InjuryY/InjuryN columns untouched.
            If _SeriousInjuryN <> Value Then
                If Value.Length > 1 Then
                    Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ValueChanged("SeriousInjuryN", _SeriousInjuryN, Value) 'notify of property change

                _SeriousInjuryN = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent SeriousInjuryNChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'SeriousInjuryN 
    '''<summary>
    ''' placeholder - db type(varchar), max length(1)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA 
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FatalInjuryY")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property FatalInjuryY() As String
        Get
            Return _FatalInjuryY
        End Get
        Set(ByVal Value As String)
            If _FatalInjuryY <> Value Then
                ' The check runs on the raw value, so a padded "Y " is rejected here rather than
                ' trimmed.
                If Value.Length > 1 Then
                    Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ValueChanged("FatalInjuryY", _FatalInjuryY, Value) 'notify of property change

                _FatalInjuryY = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent FatalInjuryYChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'FatalInjuryY 
    '''<summary>
    ''' placeholder - db type(varchar), max length(1)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA 
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FatalInjuryN")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property FatalInjuryN() As String
        Get
            Return _FatalInjuryN
        End Get
        Set(ByVal Value As String)
            ' As with the other Y/N pairs, FatalInjuryN is stored independently of FatalInjuryY.
            If _FatalInjuryN <> Value Then
                If Value.Length > 1 Then
                    Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ValueChanged("FatalInjuryN", _FatalInjuryN, Value) 'notify of property change

                _FatalInjuryN = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent FatalInjuryNChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'FatalInjuryN 
#End Region
#Region "Int Properties"

    '''<summary>
    ''' placeholder - db type(int), max length(4)
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    '''<remarks>Table - tblJALVEVIA 
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="placeholder", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="MethodofArrest")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property MethodofArrest() As Integer
        Get
            Return _MethodofArrest
        End Get
        Set(ByVal Value As Integer)
            ' Any Int32 is accepted, since there is no range or length check. With 3 stored,
            ' assigning 3 again is a no-op.
            If _MethodofArrest <> Value Then

                ValueChanged("MethodofArrest", _MethodofArrest, Value) 'notify of property change

                ' The number is stored unchanged; MethodofArrestChanged follows under the
                ' _bSuppressDirty rule.
                _MethodofArrest = Value
                If Not _bSuppressDirty Then RaiseEvent MethodofArrestChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'MethodofArrest 
    '''<summary>
    ''' placeholder - db type(varchar), max length(1)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA 
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CriminalViolCourtAppRequired")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property CriminalViolCourtAppRequired() As String
        Get
            Return _CriminalViolCourtAppRequired
        End Get
        Set(ByVal Value As String)
            If _CriminalViolCourtAppRequired <> Value Then
                ' Worked case: "Y" passes; "YY" throws with the accessor name
                ' "set_CriminalViolCourtAppRequired".
                If Value.Length > 1 Then
                    Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ValueChanged("CriminalViolCourtAppRequired", _CriminalViolCourtAppRequired, Value) 'notify of property change

                _CriminalViolCourtAppRequired = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CriminalViolCourtAppRequiredChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'CriminalViolCourtAppRequired 
    '''<summary>
    ''' placeholder - db type(varchar), max length(1)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA 
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="InfractionCourtAppRequired")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property InfractionCourtAppRequired() As String
        Get
            Return _InfractionCourtAppRequired
        End Get
        Set(ByVal Value As String)
            If _InfractionCourtAppRequired <> Value Then
                ' InfractionCourtAppRequired and InfractionCourtNoAppRequired are separate
                ' columns. Setting one here does not alter the other.
                If Value.Length > 1 Then
                    Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ValueChanged("InfractionCourtAppRequired", _InfractionCourtAppRequired, Value) 'notify of property change

                _InfractionCourtAppRequired = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent InfractionCourtAppRequiredChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'InfractionCourtAppRequired 
    '''<summary>
    ''' placeholder - db type(varchar), max length(1)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA 
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="InfractionCourtNoAppRequired")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property InfractionCourtNoAppRequired() As String
        Get
            Return _InfractionCourtNoAppRequired
        End Get
        Set(ByVal Value As String)
            If _InfractionCourtNoAppRequired <> Value Then
                ' The length guard counts blanks, so " N" (length 2) is rejected on this
                ' one-character column.
                If Value.Length > 1 Then
                    Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ValueChanged("InfractionCourtNoAppRequired", _InfractionCourtNoAppRequired, Value) 'notify of property change

                _InfractionCourtNoAppRequired = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent InfractionCourtNoAppRequiredChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'InfractionCourtNoAppRequired 
    '''<summary>
    ''' placeholder - db type(varchar), max length(10)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA 
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=10, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtDate")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property CourtDate() As String
        Get
            Return _CourtDate
        End Get
        Set(ByVal Value As String)
            If _CourtDate <> Value Then
                ' Only length is tested. Text of 10 characters fits and 11 throws, and no date
                ' parsing or format check happens before the value is stored as text.
                If Value.Length > 10 Then
                    Throw New MaxLengthExceededException(Value, 10, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ValueChanged("CourtDate", _CourtDate, Value) 'notify of property change

                ' The stored text is the trimmed input, so surrounding blanks never reach the
                ' field even when they fit within the limit.
                _CourtDate = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CourtDateChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'CourtDate 
    '''<summary>
    ''' placeholder - db type(varchar), max length(5)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    '''<remarks>Table - tblJALVEVIA 
    ''' </remarks>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="placeholder", MaxLength:=5, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CourtTime")> _
    <System.ComponentModel.CategoryAttribute("Database Fields")> _
    <System.ComponentModel.DescriptionAttribute("placeholder")> _
    Public Overridable Property CourtTime() As String
        Get
            Return _CourtTime
        End Get
        Set(ByVal Value As String)
            If _CourtTime <> Value Then
                ' Five characters fit and six throw. As with CourtDate, the value is kept as a
                ' string and never parsed.
                If Value.Length > 5 Then
                    Throw New MaxLengthExceededException(Value, 5, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If

                ValueChanged("CourtTime", _CourtTime, Value) 'notify of property change

                ' A 5-character value with a trailing blank would have length 6 and fail above, so
                ' only values already within the limit reach this Trim.
                _CourtTime = Value.Trim
                ' This is the last setter in the class. Like every other setter, it updates the
                ' field and calls ValueChanged even when _bSuppressDirty blocks CourtTimeChanged.
                If Not _bSuppressDirty Then RaiseEvent CourtTimeChanged(Me, EventArgs.Empty)

            End If
        End Set
    End Property 'CourtTime 
#End Region
#End Region 'DB Fields

End Class 'cBaseJALVEVIA
#End Region
