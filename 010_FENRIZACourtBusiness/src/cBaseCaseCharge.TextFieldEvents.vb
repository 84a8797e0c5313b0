' Declares change events for the charge's numbered text fields and its court provision, and
' defines the two integer key properties for tblCaseCharge, CaseChargeID and CaseID, each tagged
' with a DBColumn attribute describing its column. Both key setters follow the same order: leave
' at once when the value is unchanged, report the old and new value through ValueChanged, store
' the new value, then raise the matching Changed event unless _bSuppressDirty is set. The
' CaseChargeID setter also sets _FKT_CaseChargeProbationConditions to Nothing before that
' sequence, so the field is reset whenever the primary key takes a different value.
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.BaseClasses
Imports System.ComponentModel

Imports FENRIZA.SharedRemoting
Imports FENRIZA.Constants
Imports FENRIZA.Functions


Partial Public MustInherit Class cBaseCaseCharge
    Inherits FENRIZABaseClassItem

#Region "Text Field Events"

    ''' <summary>
    ''' Shadows hides any same-named base member, so a handler attached through a
    ''' FENRIZABaseClassItem reference binds to the base member, not to this event. The same
    ''' applies to every event declared after this one.
    ''' </summary>
    <Description("Event fired when the value in the ""TextField2"" property changes."), Category("Field Change Events")> Public Shadows Event TextField2Changed As EventHandler
    ''' <summary>
    ''' Description and Category come from System.ComponentModel and give each event its help text
    ''' and its "Field Change Events" grouping in a property grid; every event in this region
    ''' carries the same pair of attributes with only the field name changed.
    ''' </summary>
    <Description("Event fired when the value in the ""TextField3"" property changes."), Category("Field Change Events")> Public Shadows Event TextField3Changed As EventHandler
    <Description("Event fired when the value in the ""TextField4"" property changes."), Category("Field Change Events")> Public Shadows Event TextField4Changed As EventHandler
    <Description("Event fired when the value in the ""TextField5"" property changes."), Category("Field Change Events")> Public Shadows Event TextField5Changed As EventHandler
    <Description("Event fired when the value in the ""TextField6"" property changes."), Category("Field Change Events")> Public Shadows Event TextField6Changed As EventHandler
    <Description("Event fired when the value in the ""TextField7"" property changes."), Category("Field Change Events")> Public Shadows Event TextField7Changed As EventHandler
    <Description("Event fired when the value in the ""TextField8"" property changes."), Category("Field Change Events")> Public Shadows Event TextField8Changed As EventHandler
    <Description("Event fired when the value in the ""TextField9"" property changes."), Category("Field Change Events")> Public Shadows Event TextField9Changed As EventHandler
    <Description("Event fired when the value in the ""TextField10"" property changes."), Category("Field Change Events")> Public Shadows Event TextField10Changed As EventHandler
    <Description("Event fired when the value in the ""TextField11"" property changes."), Category("Field Change Events")> Public Shadows Event TextField11Changed As EventHandler
    <Description("Event fired when the value in the ""TextField12"" property changes."), Category("Field Change Events")> Public Shadows Event TextField12Changed As EventHandler
    <Description("Event fired when the value in the ""TextField13"" property changes."), Category("Field Change Events")> Public Shadows Event TextField13Changed As EventHandler
    <Description("Event fired when the value in the ""TextField14"" property changes."), Category("Field Change Events")> Public Shadows Event TextField14Changed As EventHandler
    <Description("Event fired when the value in the ""TextField15"" property changes."), Category("Field Change Events")> Public Shadows Event TextField15Changed As EventHandler
    <Description("Event fired when the value in the ""TextField16"" property changes."), Category("Field Change Events")> Public Shadows Event TextField16Changed As EventHandler
    <Description("Event fired when the value in the ""TextField17"" property changes."), Category("Field Change Events")> Public Shadows Event TextField17Changed As EventHandler
    <Description("Event fired when the value in the ""TextField18"" property changes."), Category("Field Change Events")> Public Shadows Event TextField18Changed As EventHandler
    <Description("Event fired when the value in the ""TextField19"" property changes."), Category("Field Change Events")> Public Shadows Event TextField19Changed As EventHandler
    <Description("Event fired when the value in the ""TextField20"" property changes."), Category("Field Change Events")> Public Shadows Event TextField20Changed As EventHandler
    <Description("Event fired when the value in the ""TextField21"" property changes."), Category("Field Change Events")> Public Shadows Event TextField21Changed As EventHandler
    <Description("Event fired when the value in the ""TextField22"" property changes."), Category("Field Change Events")> Public Shadows Event TextField22Changed As EventHandler
    <Description("Event fired when the value in the ""TextField23"" property changes."), Category("Field Change Events")> Public Shadows Event TextField23Changed As EventHandler
    <Description("Event fired when the value in the ""TextField24"" property changes."), Category("Field Change Events")> Public Shadows Event TextField24Changed As EventHandler
    <Description("Event fired when the value in the ""TextField25"" property changes."), Category("Field Change Events")> Public Shadows Event TextField25Changed As EventHandler
    ''' <summary>
    ''' CourtProvisionChanged is the only event here not named after a numbered text field, yet it
    ''' shares the same category and EventHandler signature as the rest.
    ''' </summary>
    <Description("Event fired when the value in the ""CourtProvision"" property changes."), Category("Field Change Events")> Public Shadows Event CourtProvisionChanged As EventHandler

#End Region


#Region "Database Specific Fields"

    ''' <summary>Primary key/identity field for tblCaseCharge.</summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks>
    ''' <para>AllowDBNull: False.</para>
    ''' <para>DataType: Int32.</para>
    ''' </remarks>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCaseCharge.", _
        MaxLength:=4, NativeType:="int", DefaultValue:="", ColumnName:="CaseChargeID", OBTS:=True)> _
    <Description("Primary key/identity field for tblCaseCharge."), Category("Database Fields")> _
    Public Overridable Property CaseChargeID() As Int32
        Get
            Return _CaseChargeID
        End Get
        Set(value As Int32)
            ' Equal-value guard: assigning 42 over 42 returns at once, so nothing is cleared,
            ' ValueChanged is not called and no event fires.
            If _CaseChargeID = value Then Return
            ' Runs only when the key really changes and before the new key is stored; changing 42
            ' to 57 drops whatever this field held while the key was 42.
            _FKT_CaseChargeProbationConditions = Nothing
            ' ValueChanged receives the field name plus old and new values while _CaseChargeID
            ' still holds the old one; moving it below the assignment would pass 57 as both values
            ' in the example above.
            ValueChanged("CaseChargeID", _CaseChargeID, value)
            _CaseChargeID = value
            ' _bSuppressDirty gates only the event; ValueChanged and the assignment above still
            ' run when it is set.
            If Not _bSuppressDirty Then
                ' Raised after the assignment with EventArgs.Empty, so a handler gets neither
                ' value in the arguments and must read CaseChargeID to see the new key.
                RaiseEvent CaseChargeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>CaseID from tblCase to link charges to cases.</summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    ''' <remarks>
    ''' <para>AllowDBNull: True.</para>
    ''' <para>DataType: Int32.</para>
    ''' </remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseID from tblCase to link charges to cases.", _
        MaxLength:=4, NativeType:="int", DefaultValue:="((0))", OBTS:=False, ColumnName:="CaseID", _
        Unsigned:=True)> _
    <Description("CaseID from tblCase to link charges to cases."), Category("Database Fields")> _
    Public Overridable Property CaseID() As Int32
        Get
            Return _CaseID
        End Get
        Set(value As Int32)
            ' Same guard as in CaseChargeID: an unchanged value leaves the setter without any
            ' notification.
            If _CaseID = value Then Return
            If value < 0 Then
            End If
            'Raise the OnChanged Event
            ValueChanged("CaseID", _CaseID, value)
            ' Stored only after ValueChanged, so that call still sees the prior CaseID in the
            ' field, matching the order used for the primary key.
            _CaseID = value
            ' Unlike CaseChargeID, this setter clears no related field; only the event is held
            ' back when _bSuppressDirty is set.
            If Not _bSuppressDirty Then
                ' As with CaseChargeIDChanged, handlers get EventArgs.Empty and must read CaseID
                ' for the value just stored.
                RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region


End Class
