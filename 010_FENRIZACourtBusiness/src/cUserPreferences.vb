' Collection of one user's preference rows, loaded by stored procedure and read or written through
' typed properties. Each property calls GetOrCreatePreference with a fixed element name, a default
' and a .NET type. The getter converts ElementData to that type. The setter stores the value's
' text and saves that row at once. ClearUI reloads the collection, deletes all rows or only
' layout-related ones, then saves. Other helpers return the most-recent-cases row or the cashier
' location row for the current machine.
Imports FENRIZA.SharedRemoting

'''<summary>User Preferences (Mostly Screen Positions)</summary>
'''<remarks>Collection of cUserPreference objects for tblUserPreference Table</remarks>
<System.ComponentModel.Description("User Preferences (Mostly Screen Positions) - Collection of cUserPreference objects for tblUserPreference Table")>
Public Class cUserPreferences
    Inherits cBaseUserPreferences

    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        MyBase.New(Nothing, Nothing)
    End Sub

    Public Overrides Function LoadByUserID(ByVal pUserID As Integer) As Integer
        Return LoadProcedure("win_UserPreferencesPartyID_2_4", "@UserID", pUserID)
    End Function

    <System.ComponentModel.Description("Turns off/on the option to automatically Print Labels after creating a new case.")> _
    <System.ComponentModel.Category("UserOption")> _
    <System.ComponentModel.DefaultValue(True)> _
    Public Property AutoLabelPrint() As Boolean
        Get
            ' The getter can create and save a row, so the first read of an unset preference
            ' writes True to the database.
            Dim p As cUserPreference = GetOrCreatePreference("AutoLabelPrint", True, GetType(Boolean))
            Return ElvaRo.Conversion.CBoolFromObj(p.ElementData)
        End Get
        Set(ByVal Value As Boolean)
            Dim p As cUserPreference = GetOrCreatePreference("AutoLabelPrint", True, GetType(Boolean))
            p.ElementData = Value.ToString
            p.Save()
        End Set
    End Property

    Public Property TimeStampEnabled() As Boolean
        Get
            ' The stored element name is "TimeStamp", not the property name.
            Dim p As cUserPreference = GetOrCreatePreference("TimeStamp", True, GetType(Boolean))
            Return ElvaRo.Conversion.CBoolFromObj(p.ElementData)
        End Get
        Set(ByVal Value As Boolean)
            Dim p As cUserPreference = GetOrCreatePreference("TimeStamp", True, GetType(Boolean))
            p.ElementData = Value.ToString
            p.Save()
        End Set
    End Property

    <System.ComponentModel.Description("Shows/Hides the Party Treeview")> _
    <System.ComponentModel.Category("UserOption")> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Property ShowPartyTreeView() As Boolean
        Get
            Dim p As cUserPreference = GetOrCreatePreference("ShowPartyTreeView", False, GetType(Boolean))
            Return ElvaRo.Conversion.CBoolFromObj(p.ElementData)
        End Get
        Set(ByVal Value As Boolean)
            Dim p As cUserPreference = GetOrCreatePreference("ShowPartyTreeView", False, GetType(Boolean))
            p.ElementData = Value.ToString
            p.Save()
        End Set
    End Property

    <System.ComponentModel.Description("Party Tree View width ratio to entire party screen")> _
    <System.ComponentModel.Category("UserOption")> _
    <System.ComponentModel.DefaultValue(0.25)> _
    Public Property PartyTreeViewWidthRatio() As Double
        Get
            ' The default 0.25 is stored as text. The getter reads it back with CDoubleFromObj,
            ' and the setter writes Value.ToString.
            Dim p As cUserPreference = GetOrCreatePreference("PartyTreeViewWidthRatio", 0.25, GetType(Double))
            Return ElvaRo.Conversion.CDoubleFromObj(p.ElementData)
        End Get
        Set(ByVal Value As Double)
            Dim p As cUserPreference = GetOrCreatePreference("PartyTreeViewWidthRatio", 0.25, GetType(Double))
            p.ElementData = Value.ToString
            p.Save()
        End Set
    End Property

    Public Property NewCaseOpenInList() As Boolean
        Get
            ' This and the next two properties use dotted element names under "NewCase.". Each
            ' defaults to True.
            Dim p As cUserPreference = GetOrCreatePreference("NewCase.OpenInList", True, GetType(Boolean))
            Return ElvaRo.Conversion.CBoolFromObj(p.ElementData)
        End Get
        Set(ByVal Value As Boolean)
            Dim p As cUserPreference = GetOrCreatePreference("NewCase.OpenInList", True, GetType(Boolean))
            p.ElementData = Value.ToString
            p.Save()
        End Set
    End Property
    Public Property NewCaseOpenInTabs() As Boolean
        Get
            Dim p As cUserPreference = GetOrCreatePreference("NewCase.OpenInTabs", True, GetType(Boolean))
            Return ElvaRo.Conversion.CBoolFromObj(p.ElementData)
        End Get
        Set(ByVal Value As Boolean)
            Dim p As cUserPreference = GetOrCreatePreference("NewCase.OpenInTabs", True, GetType(Boolean))
            p.ElementData = Value.ToString
            p.Save()
        End Set
    End Property
    Public Property NewCaseSeparateCasePerCharge() As Boolean
        Get
            Dim p As cUserPreference = GetOrCreatePreference("NewCase.SeparateCasePerCharge", True, GetType(Boolean))
            Return ElvaRo.Conversion.CBoolFromObj(p.ElementData)
        End Get
        Set(ByVal Value As Boolean)
            Dim p As cUserPreference = GetOrCreatePreference("NewCase.SeparateCasePerCharge", True, GetType(Boolean))
            p.ElementData = Value.ToString
            p.Save()
        End Set
    End Property
    Public Property UseBufferTransferMethod() As Boolean
        Get
            ' This property uses the element name "Scan.UseBufferTransferMethod" and defaults to
            ' False.
            Dim p As cUserPreference = GetOrCreatePreference("Scan.UseBufferTransferMethod", False, GetType(Boolean))
            Return ElvaRo.Conversion.CBoolFromObj(p.ElementData)
        End Get
        Set(ByVal Value As Boolean)
            Dim p As cUserPreference = GetOrCreatePreference("Scan.UseBufferTransferMethod", False, GetType(Boolean))
            p.ElementData = Value.ToString
            p.Save()
        End Set
    End Property
    Public Property ImageFitHeight() As Boolean
        Get
            Dim p As cUserPreference = GetOrCreatePreference("ImageFitHeight", False, GetType(Boolean))
            Return ElvaRo.Conversion.CBoolFromObj(p.ElementData)
        End Get
        Set(ByVal Value As Boolean)
            Dim p As cUserPreference = GetOrCreatePreference("ImageFitHeight", False, GetType(Boolean))
            p.ElementData = Value.ToString
            p.Save()
        End Set
    End Property
    Public Function GetOrCreatePreference(ByVal psName As String, ByVal DefaultValue As Object, ByVal pDataType As Type) As cUserPreference
        Dim up As cUserPreference
        up = GetByElementName(psName)

        ' A new row is created and saved when no row has this name, or when the existing row's
        ' ElementType differs from pDataType.Name. For example, an "AutoLabelPrint" row typed
        ' "String" causes a new "Boolean" row with the default, while the old row stays in the
        ' collection.
        If up Is Nothing OrElse up.ElementType <> pDataType.Name Then
            up = Me.CreateNew()
            up.UserID = Me._DB.CurrentUser.PartyID
            up.ElementType = pDataType.Name
            up.ElementName = psName
            ' The default value is turned into text through GetString, with "" as the fallback.
            up.ElementData = ElvaRo.StringUtils.GetString(DefaultValue, "")
            up.Save()
        End If
        Return up
    End Function

    ''' <summary>
    ''' This always creates and saves a new row without looking for an existing one, so repeated
    ''' calls with one name add duplicates.
    ''' </summary>
    Public Function CreateNewPreference(ByVal psName As String, ByVal DefaultValue As Object, ByVal pDataType As Type) As cUserPreference
        Dim up As cUserPreference = Me.CreateNew()

        up.UserID = Me._DB.CurrentUser.PartyID
        up.ElementType = pDataType.Name
        up.ElementName = psName
        up.ElementData = ElvaRo.StringUtils.GetString(DefaultValue, "")
        up.Save()

        Return up
    End Function


    '***************************************************************
    '
    'Full Clear will delete everything, including OFFICE setting
    'Office setting should be reset from readERecord
    '
    '***************************************************************
    Public Sub ClearUI(Optional ByVal fullClear As Boolean = True)
        Dim uPref As cUserPreference = Nothing
        Dim i As Integer = 0
        ' The collection is reloaded first, so the deletions act on current database rows.
        Refresh()
        If fullClear Then
            ' In this branch i stays at 0, and the loop continues while Count is above 0.
            Do While i < Count()
                uPref = Me.Items.Item(i)
                uPref.Delete(True)
            Loop
        Else
            ' Only layout-related rows are removed: element types Size, Point, UIPersistElement
            ' and MROCases, and names starting "CaseSearchGrid|" or "ScanBatchGrid|". A removed
            ' row is taken out of the collection, so the same index then points at the next row. i
            ' advances only past kept rows.
            Do While i < Me.Count
                uPref = Me.Items(i)

                If uPref.ElementType = "Size" OrElse
                   uPref.ElementType = "Point" OrElse
                   uPref.ElementType = "UIPersistElement" OrElse
                   uPref.ElementType = "MROCases" OrElse
                   uPref.ElementName.StartsWith("CaseSearchGrid|") OrElse
                   uPref.ElementName.StartsWith("ScanBatchGrid|") Then
                    'Remove from the parent collection so we don't iterate over it multiple times.
                    Me.Remove(uPref)
                    uPref.Delete(True)
                Else
                    i += 1
                End If
            Loop
            ' The "ASKShowStatuteWarning" row is also removed in a partial clear, using
            ' Delete(False) instead of Delete(True).
            uPref = GetByElementName("ASKShowStatuteWarning")
            If uPref IsNot Nothing Then
                uPref.Delete(False)
            End If
        End If
        ' The collection is saved after either branch.
        Me.Save()

    End Sub

    ''' <summary>
    ''' A missing "MROCases" row is created here but not saved, so the caller must save it.
    ''' </summary>
    Public Function GetMROCases() As cUserPreference
        Dim pref As cUserPreference = GetByElementName("MROCases")
        If pref Is Nothing Then
            pref = Me.CreateNew
            pref.ElementName = "MROCases"
            pref.ElementType = "MROCases"
            pref.UserID = _DB.CurrentUser.PartyID
        End If
        ' NeedsAudit is set to False on both existing and new rows.
        pref.NeedsAudit = False
        Return pref
    End Function
    Public Function GetCurrentDefaultCashierLocation() As cUserPreference
        Dim cp As cUserPreference = Nothing
        Dim machine As String = My.Computer.Name
        For Each pu As cUserPreference In Me
            ' The element name is matched without regard to case, but the machine name is compared
            ' case-sensitively against My.Computer.Name. The first matching row wins; Nothing
            ' means this machine has no row.
            If String.Compare(pu.ElementName, "DefaultCashierLocation", True) = 0 AndAlso
                String.Compare(pu.CashierLocationMachineName, machine) = 0 Then
                'Cashier Location user pref is specific for the "machine name"
                cp = pu
                Exit For
            End If
        Next

        Return cp
    End Function

    Public Overridable Function Exists(ByVal pElementName As String) As Boolean
        ' Existence depends on the element name only; ElementType is not checked, unlike in
        ' GetOrCreatePreference.
        Return Me.GetByElementName(pElementName) IsNot Nothing
    End Function
End Class
