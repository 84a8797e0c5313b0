' Holds the system-wide command-to-keyboard-shortcut rows as a collection, exposes each known
' command as a Keys property, and adds a default row for any known command missing from the table.
' The parameterless Load reads the rows through the base class and builds htCommandKeys, a map
' from command name to row ID. It then calls CheckForFieldsCommands, which runs CheckCommand once
' per known command and tries to save a new row for each name not in the map; if anything was
' saved, Load runs again so the new rows' IDs enter the map. Each shortcut property looks up its
' command name in htCommandKeys and reads or writes ShortCut on the item the collection's indexer
' returns for that ID, so the parameterless Load must run before any property is used. The LoadBy
' methods query the table by ID or name, the GetBy methods search the loaded items by field value,
' and GlobalClass supplies the logger, falling back to the shared global object.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports System.Data.SqlClient
Imports System.Diagnostics

''' -----------------------------------------------------------------------------
''' Project	 : CourtDataLayer
''' Class	 : cBaseCommandMaps
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' Collection of cCommandMap objects for tblCommandMap Table - Systemwide Command/Keyboard Mappings
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
<Serializable> _
<FENRIZATableInfo("tblCommandMap", "Systemwide Command/Keyboard Mappings", FENRIZATableInfo.eClassType.Collection, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCommandMap", CollectionClassName:="cCommandMaps", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<DescriptionAttribute("Collection of cCommandMap objects for tblCommandMap Table - Systemwide Command/Keyboard Mappings")> _
Public MustInherit Class cBaseCommandMaps
    Inherits FENRIZABaseClassCollection(Of cCommandMap)
#Region " Class Member Declarations "
    ''' <summary>
    ''' Global object passed to the constructor when it differs from GlobalsShared; it stays Nothing
    ''' otherwise, and GlobalClass then returns the shared one. Dispose clears it.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Maps each CommandName to its row's ID. It is rebuilt by every parameterless Load and is
    ''' Nothing before the first one, so the shortcut properties and CheckCommand fail with a null
    ''' reference if used earlier. A plain Hashtable compares string keys case-sensitively, so
    ''' "AddRow" and "addrow" are two different keys.
    ''' </summary>
    Protected htCommandKeys As Hashtable = Nothing
#End Region

    ''' <summary>
    ''' Returns the row count of the last pass. Example: if the table holds 36 of the 38 known
    ''' commands, the first pass maps 36 names and CheckForFieldsCommands saves 2 rows and returns
    ''' 2. The nested Load then re-reads 38 rows, finds nothing missing, and returns 38, which
    ''' becomes this call's result (assuming both saves succeed).
    ''' </summary>
    Public Overrides Function Load() As Integer
        ' The base load refills the collection first, so the map built below matches the items now
        ' held.
        Dim iCount As Integer = MyBase.Load()
        ' A new table each time discards entries from an earlier load, including names whose rows
        ' are no longer present.
        htCommandKeys = New Hashtable
        For Each oCommand As cCommandMap In Me
            ' When the same name occurs twice, only the first row's ID is kept. Later rows are
            ' logged as a warning and are never the target of a shortcut property.
            If htCommandKeys.Contains(oCommand.CommandName) Then
                GlobalClass.LogMessage("Command Name " & oCommand.CommandName & " has multiple entries check case of keys in database.", Nothing, TraceEventType.Warning, False)
            Else
                ' The stored value is the row's ID, not its position in the collection; the
                ' properties pass it to the collection's default indexer.
                htCommandKeys.Add(oCommand.CommandName, oCommand.ID)
            End If
        Next
        ' A saved row triggers a full reload so that its ID reaches the map. The nested pass finds
        ' those names and saves nothing for them, so the recursion ends once a pass saves no rows.
        If CheckForFieldsCommands() > 0 Then
            ' Load is overridable, so this call runs a derived class's override when there is one.
            iCount = Load()
        End If
        Return iCount
    End Function

    ''' <summary>
    ''' Returns how many rows were saved, from 0 to 38. Each shortcut property's name must appear
    ''' here, or its lookup finds no entry. Defaults are integer strings; the four ICP commands use
    ''' "0", matching their Keys.None attributes. Some defaults repeat: EditChargeCountSequence and
    ''' EditParty share one value, as do SetCurrentDate and ToggleDetails, and FocusOnSearch and
    ''' WizardFinish. Nothing here requires shortcuts to be unique.
    ''' </summary>
    Protected Overridable Function CheckForFieldsCommands() As Integer
        Dim iAddRecords As Integer = 0
        ' Adding a command takes a line here plus a matching property. The default string here and
        ' the property's DefaultValue attribute are written separately, so both must be changed
        ' together.
        iAddRecords = iAddRecords + CheckCommand("AddRow", "Add a Grid Row", "131137", "Grid")
        iAddRecords = iAddRecords + CheckCommand("CancelOperation", "Cancel", "27", "General")
        iAddRecords = iAddRecords + CheckCommand("CloseCaseForm", "Close the case information screen", "196675", "Case")
        iAddRecords = iAddRecords + CheckCommand("CopyImages", "Copy images from the selected casedocket", "262222", "Docketing")
        iAddRecords = iAddRecords + CheckCommand("DeleteRow", "Delete a Row", "131140", "Grid")
        iAddRecords = iAddRecords + CheckCommand("DeleteRowForce", "Delete a Grid Row, forced (Ie, used in admin)", "196676", "Grid")
        iAddRecords = iAddRecords + CheckCommand("DocketFind", "Find a Docket", "131142", "Docketing")
        iAddRecords = iAddRecords + CheckCommand("DocketFindNext", "Find the Next Item for a Docket", "114", "Docketing")
        iAddRecords = iAddRecords + CheckCommand("DocketHighlight", "Toggle Docket Highlighting", "131144", "Docketing")
        iAddRecords = iAddRecords + CheckCommand("DoLookup", "Perform a Lookup Operation", "123", "General")
        iAddRecords = iAddRecords + CheckCommand("DuplicateRow", "Duplicate Current Row", "131157", "General")
        iAddRecords = iAddRecords + CheckCommand("EditChargeCountSequence", "Shortcut to allow modification of the count sequence on Charges", "131141", "Case Charges")
        iAddRecords = iAddRecords + CheckCommand("EditParty", "Shortcut to Launch Edit Party on the the Parties Tab or on Party Search", "131141", "Parties")
        iAddRecords = iAddRecords + CheckCommand("FieldInfo", "Bring up Field information box", "196728", "General")
        iAddRecords = iAddRecords + CheckCommand("FocusOnSearch", "Focus On Search, such as lookup screen", "117", "General")
        iAddRecords = iAddRecords + CheckCommand("NewCase", "Create a New Case", "131150", "Case")
        iAddRecords = iAddRecords + CheckCommand("NextAmp", "Go To Next Ampersand", "131104", "Docketing")
        iAddRecords = iAddRecords + CheckCommand("OpenCase", "Open Up A Case", "131151", "Case")
        iAddRecords = iAddRecords + CheckCommand("PasteImages", "Paste images on clipboard to select casedocket", "262221", "Docketing")
        iAddRecords = iAddRecords + CheckCommand("Print", "General Printing Shortcut", "131152", "General")
        iAddRecords = iAddRecords + CheckCommand("RefreshScreen", "Force a Refresh on current view", "116", "General")
        iAddRecords = iAddRecords + CheckCommand("Scan", "Shortcut to Scan a Document", "120", "Imaging")
        iAddRecords = iAddRecords + CheckCommand("ScanDuplex", "Scan Duplex (Front and Back)", "122", "Imaging")
        iAddRecords = iAddRecords + CheckCommand("SentenceCase", "Sentence a case", "0", "ICP")
        iAddRecords = iAddRecords + CheckCommand("SetCurrentDate", "Set to Current Date on a Docket Row", "131156", "Docketing")
        iAddRecords = iAddRecords + CheckCommand("SetTabColor", "Set Tab Color Command for Case Court Types", "393283", "Admin")
        iAddRecords = iAddRecords + CheckCommand("ShowDetail", "Show Details for a particular item.", "113", "General")
        iAddRecords = iAddRecords + CheckCommand("StartEdit", "Start an Edit Operation", "13", "General")
        iAddRecords = iAddRecords + CheckCommand("TemplateEdit", "For QA grids, launch the Grid Template Editor", "196692", "Admin")
        iAddRecords = iAddRecords + CheckCommand("ToggleDetails", "Toggle List/Detail Mode on MultiCase Forms", "131156", "Case")
        iAddRecords = iAddRecords + CheckCommand("ViewAudit", "View Audit Information (If Available)", "65654", "General")
        iAddRecords = iAddRecords + CheckCommand("ViewAuditTree", "View's an Audit Tree", "131190", "General")
        iAddRecords = iAddRecords + CheckCommand("ViewCaseCharges", "View Case Charges", "0", "ICP")
        iAddRecords = iAddRecords + CheckCommand("ViewCaseDockets", "View case dockets", "0", "ICP")
        iAddRecords = iAddRecords + CheckCommand("ViewCaseFees", "View case fees", "0", "ICP")
        iAddRecords = iAddRecords + CheckCommand("WizardFinish", "Finish on the Wizard", "117", "Wizard")
        iAddRecords = iAddRecords + CheckCommand("WizardNext", "Next on the Wizard", "119", "Wizard")
        iAddRecords = iAddRecords + CheckCommand("WizardPrevious", "Previous on the Wizard", "118", "Wizard")

        ' The sum of the 0-or-1 results counts saved rows, not names checked.
        Return iAddRecords
    End Function

    ''' <summary>
    ''' Returns 1 only when a row was created and saved for a name missing from htCommandKeys,
    ''' otherwise 0. ShortCut and DefaultShortCut start equal; the properties later change only
    ''' ShortCut.
    ''' </summary>
    Protected Overridable Function CheckCommand(psCommandName As String, psDescription As String, psDefault As String, psCategory As String) As Integer
        Dim NewCommandMap As cCommandMap
        Dim iReturn As Integer = 0
        ' The lookup is exact and case-sensitive. A stored name that differs only in case counts
        ' as missing, so a second row is created under the exact spelling given here.
        If Not htCommandKeys.ContainsKey(psCommandName) Then
            ' The new item is not added to htCommandKeys here; the map only learns its ID on the
            ' reload that Load performs.
            NewCommandMap = CreateNew()
            NewCommandMap.CommandName = psCommandName
            NewCommandMap.CommandDescription = psDescription
            ' CInt runs before the Try, so a default that is not a whole number raises
            ' InvalidCastException to the caller instead of being logged.
            NewCommandMap.ShortCut = CInt(psDefault)
            NewCommandMap.DefaultShortCut = CInt(psDefault)
            NewCommandMap.CommandCategory = psCategory
            ' Only a row that Save reports as written is counted. A failed save (an exception,
            ' logged here, or 0 when the client shows the error and rolls back) does not by
            ' itself make the caller reload.
            Try
                If NewCommandMap.Save() > 0 Then iReturn = 1
            Catch ex As Exception
                ' Swallowing the exception lets CheckForFieldsCommands go on to the remaining
                ' commands.
                GlobalClass.LogMessage("Command Name " & psCommandName & " could not be saved: " & ex.Message, Nothing, TraceEventType.Error, False)
            End Try
        End If
        Return iReturn
    End Function

    ''' <summary>
    ''' Every shortcut property follows this pattern. The command name is a literal that must match
    ''' a CheckCommand name exactly, including case. A name missing from the map yields Nothing,
    ''' which CInt turns into 0 before the indexer is called. The ComponentModel attributes supply
    ''' the group, text and default shown where the property appears in a property grid.
    ''' </summary>
    <Category("Grid")> _
    <DefaultValue(Keys.Control Or Keys.A)> _
    <Description("CtrlA Add a Grid Row")> _
    Public Overridable Property AddRow As Keys
        Get
            ' The getter needs CType because, under Option Strict, converting a number to an enum
            ' is narrowing. The setter's enum-to-number assignment widens and needs no cast.
            Return CType(Me(CInt(htCommandKeys("AddRow"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            ' Only the in-memory item changes; nothing here saves it, and DefaultShortCut keeps
            ' its seeded value.
            Me(CInt(htCommandKeys("AddRow"))).ShortCut = value
        End Set
    End Property

    <Category("General")> _
    <DefaultValue(Keys.Escape)> _
    <Description("Escape Cancel")> _
    Public Overridable Property CancelOperation As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("CancelOperation"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("CancelOperation"))).ShortCut = value
        End Set
    End Property

    <Category("Case")> _
    <DefaultValue(Keys.Control Or Keys.Shift Or Keys.C)> _
    <Description("CtrlShiftC Close the case information screen")> _
    Public Overridable Property CloseCaseForm As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("CloseCaseForm"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("CloseCaseForm"))).ShortCut = value
        End Set
    End Property

    <Category("Docketing")> _
    <DefaultValue(Keys.N Or Keys.Alt)> _
    <Description("N, Alt Copy images from the selected casedocket")> _
    Public Overridable Property CopyImages As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("CopyImages"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("CopyImages"))).ShortCut = value
        End Set
    End Property

    <Category("Grid")> _
    <DefaultValue(Keys.Control Or Keys.D)> _
    <Description("CtrlD Delete a Row")> _
    Public Overridable Property DeleteRow As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("DeleteRow"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("DeleteRow"))).ShortCut = value
        End Set
    End Property

    <Category("Grid")> _
    <DefaultValue(Keys.Control Or Keys.Shift Or Keys.D)> _
    <Description("CtrlShiftD Delete a Grid Row, forced (Ie, used in admin)")> _
    Public Overridable Property DeleteRowForce As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("DeleteRowForce"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("DeleteRowForce"))).ShortCut = value
        End Set
    End Property

    <Category("Docketing")> _
    <DefaultValue(Keys.Control Or Keys.F)> _
    <Description("CtrlF Find a Docket")> _
    Public Overridable Property DocketFind As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("DocketFind"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("DocketFind"))).ShortCut = value
        End Set
    End Property

    <Category("Docketing")> _
    <DefaultValue(Keys.F3)> _
    <Description("F3 Find the Next Item for a Docket")> _
    Public Overridable Property DocketFindNext As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("DocketFindNext"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("DocketFindNext"))).ShortCut = value
        End Set
    End Property

    <Category("Docketing")> _
    <DefaultValue(Keys.Control Or Keys.H)> _
    <Description("CtrlH Toggle Docket Highlighting")> _
    Public Overridable Property DocketHighlight As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("DocketHighlight"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("DocketHighlight"))).ShortCut = value
        End Set
    End Property

    <Category("General")> _
    <DefaultValue(Keys.F12)> _
    <Description("F12 Perform a Lookup Operation")> _
    Public Overridable Property DoLookup As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("DoLookup"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("DoLookup"))).ShortCut = value
        End Set
    End Property

    <Category("General")> _
    <DefaultValue(Keys.Control Or Keys.U)> _
    <Description("CtrlU Duplicate Current Row")> _
    Public Overridable Property DuplicateRow As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("DuplicateRow"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("DuplicateRow"))).ShortCut = value
        End Set
    End Property

    <Category("Case Charges")> _
    <DefaultValue(Keys.Control Or Keys.E)> _
    <Description("CtrlE Shortcut to allow modification of the count sequence on Charges")> _
    Public Overridable Property EditChargeCountSequence As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("EditChargeCountSequence"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("EditChargeCountSequence"))).ShortCut = value
        End Set
    End Property

    ''' <summary>
    ''' The DefaultValue equals EditChargeCountSequence's, matching the shared default in
    ''' CheckForFieldsCommands; this class does nothing to resolve such overlaps.
    ''' </summary>
    <Category("Parties")> _
    <DefaultValue(Keys.Control Or Keys.E)> _
    <Description("CtrlE Shortcut to Launch Edit Party on the the Parties Tab or on Party Search")> _
    Public Overridable Property EditParty As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("EditParty"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("EditParty"))).ShortCut = value
        End Set
    End Property

    <Category("General")> _
    <DefaultValue(Keys.Control Or Keys.Shift Or Keys.F9)> _
    <Description("CtrlShiftF9 Bring up Field information box")> _
    Public Overridable Property FieldInfo As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("FieldInfo"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("FieldInfo"))).ShortCut = value
        End Set
    End Property

    <Category("General")> _
    <DefaultValue(Keys.F6)> _
    <Description("F6 Focus On Search, such as lookup screen")> _
    Public Overridable Property FocusOnSearch As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("FocusOnSearch"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("FocusOnSearch"))).ShortCut = value
        End Set
    End Property

    <Category("Case")> _
    <DefaultValue(Keys.Control Or Keys.N)> _
    <Description("CtrlN Create a New Case")> _
    Public Overridable Property NewCase As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("NewCase"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("NewCase"))).ShortCut = value
        End Set
    End Property

    <Category("Docketing")> _
    <DefaultValue(Keys.Control Or Keys.Space)> _
    <Description("Space, Control Go To Next Ampersand")> _
    Public Overridable Property NextAmp As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("NextAmp"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("NextAmp"))).ShortCut = value
        End Set
    End Property

    <Category("Case")> _
    <DefaultValue(Keys.Control Or Keys.O)> _
    <Description("CtrlO Open Up A Case")> _
    Public Overridable Property OpenCase As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("OpenCase"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("OpenCase"))).ShortCut = value
        End Set
    End Property

    <Category("Docketing")> _
    <DefaultValue(Keys.M Or Keys.Alt)> _
    <Description("M, Alt Paste images on clipboard to select casedocket")> _
    Public Overridable Property PasteImages As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("PasteImages"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("PasteImages"))).ShortCut = value
        End Set
    End Property

    <Category("General")> _
    <DefaultValue(Keys.Control Or Keys.P)> _
    <Description("CtrlP General Printing Shortcut")> _
    Public Overridable Property Print As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("Print"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("Print"))).ShortCut = value
        End Set
    End Property

    <Category("General")> _
    <DefaultValue(Keys.F5)> _
    <Description("F5 Force a Refresh on current view")> _
    Public Overridable Property RefreshScreen As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("RefreshScreen"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("RefreshScreen"))).ShortCut = value
        End Set
    End Property

    <Category("Imaging")> _
    <DefaultValue(Keys.F9)> _
    <Description("F9 Shortcut to Scan a Document")> _
    Public Overridable Property Scan As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("Scan"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("Scan"))).ShortCut = value
        End Set
    End Property

    <Category("Imaging")> _
    <DefaultValue(Keys.F11)> _
    <Description("F11 Scan Duplex (Front and Back)")> _
    Public Overridable Property ScanDuplex As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("ScanDuplex"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("ScanDuplex"))).ShortCut = value
        End Set
    End Property

    ''' <summary>
    ''' Keys.None corresponds to the "0" seeded for this command, so the getter returns None until a
    ''' shortcut is assigned. The other three ICP properties behave the same.
    ''' </summary>
    <Category("ICP")> _
    <DefaultValue(Keys.None)> _
    <Description("None Sentence a case")> _
    Public Overridable Property SentenceCase As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("SentenceCase"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("SentenceCase"))).ShortCut = value
        End Set
    End Property

    <Category("Docketing")> _
    <DefaultValue(Keys.Control Or Keys.T)> _
    <Description("CtrlT Set to Current Date on a Docket Row")> _
    Public Overridable Property SetCurrentDate As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("SetCurrentDate"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("SetCurrentDate"))).ShortCut = value
        End Set
    End Property

    <Category("Admin")> _
    <DefaultValue(Keys.C Or Keys.Control Or Keys.Alt)> _
    <Description("C, Control, Alt Set Tab Color Command for Case Court Types")> _
    Public Overridable Property SetTabColor As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("SetTabColor"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("SetTabColor"))).ShortCut = value
        End Set
    End Property

    <Category("General")> _
    <DefaultValue(Keys.F2)> _
    <Description("F2 Show Details for a particular item.")> _
    Public Overridable Property ShowDetail As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("ShowDetail"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("ShowDetail"))).ShortCut = value
        End Set
    End Property

    ''' <summary>
    ''' Keys.Enter and Keys.Return are the same enum value, so the description's "Return" and this
    ''' default agree.
    ''' </summary>
    <Category("General")> _
    <DefaultValue(Keys.Enter)> _
    <Description("Return Start an Edit Operation")> _
    Public Overridable Property StartEdit As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("StartEdit"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("StartEdit"))).ShortCut = value
        End Set
    End Property

    <Category("Admin")> _
    <DefaultValue(Keys.Control Or Keys.Shift Or Keys.T)> _
    <Description("CtrlShiftT For QA grids, launch the Grid Template Editor")> _
    Public Overridable Property TemplateEdit As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("TemplateEdit"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("TemplateEdit"))).ShortCut = value
        End Set
    End Property

    ''' <summary>
    ''' Shares Ctrl+T with SetCurrentDate, both in this attribute and in the seeded default.
    ''' </summary>
    <Category("Case")> _
    <DefaultValue(Keys.Control Or Keys.T)> _
    <Description("CtrlT Toggle List/Detail Mode on MultiCase Forms")> _
    Public Overridable Property ToggleDetails As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("ToggleDetails"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("ToggleDetails"))).ShortCut = value
        End Set
    End Property

    <Category("General")> _
    <DefaultValue(Keys.Shift Or Keys.F7)> _
    <Description("ShiftF7 View Audit Information (If Available)")> _
    Public Overridable Property ViewAudit As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("ViewAudit"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("ViewAudit"))).ShortCut = value
        End Set
    End Property

    <Category("General")> _
    <DefaultValue(Keys.Control Or Keys.F7)> _
    <Description("CtrlF7 View's an Audit Tree")> _
    Public Overridable Property ViewAuditTree As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("ViewAuditTree"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("ViewAuditTree"))).ShortCut = value
        End Set
    End Property

    <Category("ICP")> _
    <DefaultValue(Keys.None)> _
    <Description("None View Case Charges")> _
    Public Overridable Property ViewCaseCharges As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("ViewCaseCharges"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("ViewCaseCharges"))).ShortCut = value
        End Set
    End Property

    <Category("ICP")> _
    <DefaultValue(Keys.None)> _
    <Description("None View case dockets")> _
    Public Overridable Property ViewCaseDockets As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("ViewCaseDockets"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("ViewCaseDockets"))).ShortCut = value
        End Set
    End Property

    <Category("ICP")> _
    <DefaultValue(Keys.None)> _
    <Description("None View case fees")> _
    Public Overridable Property ViewCaseFees As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("ViewCaseFees"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("ViewCaseFees"))).ShortCut = value
        End Set
    End Property

    ''' <summary>
    ''' Has the same default key as FocusOnSearch; the two differ only in category.
    ''' </summary>
    <Category("Wizard")> _
    <DefaultValue(Keys.F6)> _
    <Description("F6 Finish on the Wizard")> _
    Public Overridable Property WizardFinish As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("WizardFinish"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("WizardFinish"))).ShortCut = value
        End Set
    End Property

    <Category("Wizard")> _
    <DefaultValue(Keys.F8)> _
    <Description("F8 Next on the Wizard")> _
    Public Overridable Property WizardNext As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("WizardNext"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("WizardNext"))).ShortCut = value
        End Set
    End Property

    <Category("Wizard")> _
    <DefaultValue(Keys.F7)> _
    <Description("F7 Previous on the Wizard")> _
    Public Overridable Property WizardPrevious As Keys
        Get
            Return CType(Me(CInt(htCommandKeys("WizardPrevious"))).ShortCut, Keys)
        End Get
        Set(value As Keys)
            Me(CInt(htCommandKeys("WizardPrevious"))).ShortCut = value
        End Set
    End Property


#Region " Overrides of Base Properties "

    ''' <summary>
    ''' Falls back to GlobalsShared when no separate global object was given, so the logging in Load
    ''' and CheckCommand uses the shared object in that case.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass Is Nothing Then
                Return GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

#End Region

#Region " (constructor) cBaseCommandMaps(pDB)"
    ''' <summary>
    '''  (constructor) Requires a FENRIZADataBase object.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Storing only a non-shared instance leaves _GlobalClass as Nothing for the shared case.
        ' GlobalClass then returns GlobalsShared, the same object, and Dispose has nothing of its
        ' own to clear.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' The same rule applies to the database: _DB_ is set only for a non-null pDB that is not
        ' DataBaseShared, after the base constructor has already received it.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs last, after both fields above have been decided.
        Init()
    End Sub
#End Region

#Region " (constructor) cBaseCommandMaps"
    ''' <summary>
    '''  (constructor)
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub New()
        ' This form leaves _GlobalClass as Nothing, so GlobalClass uses GlobalsShared from the
        ' start.
        MyBase.New()
        Init()
    End Sub
#End Region

#Region " Class Methods "

#Region " LoadByIndex - CommandMapID "

    'Find or Load based on Primary Key Index
    ''' <summary>
    '''  w/ CommandMapID integer Loads this collection using the PK_tblCommandMap index (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCommandMapID">CommandMapID integer field value</param>
    ''' <returns>Integer, positive number would indicate the number of rows loaded into this collection.</returns>
    ''' <remarks>
    ''' </remarks>
    <DescriptionAttribute("Load a collection based on the PK_tblCommandMap index on the CommandMapID column (PRIMARY KEY)"), CategoryAttribute("IndexBasedLoadBy"), FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblCommandMap", "", True, True, True, "tblCommandMap", "CommandMapID")> _
    Public Overridable Function LoadByCommandMapID(ByVal pCommandMapID As Int32) As Integer
        ' The field list and table name come from the base class; only the ID is sent as a
        ' parameter. WITH (NOLOCK) is a SQL Server hint that reads without shared locks, so rows
        ' that another transaction is writing may be read uncommitted.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CommandMapID = @CommandMapID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@CommandMapID", pCommandMapID))
        ' This calls the Load overload that takes a command, not the parameterless override. So
        ' htCommandKeys is not rebuilt and no missing commands are seeded; the shortcut properties
        ' keep using the map from the last parameterless Load.
        LoadByCommandMapID = Load(cmd)
        ' The command is disposed only after Load has read the rows, and the count is already held
        ' in the function's result.
        cmd.Dispose()
    End Function

#End Region

#Region " LoadByIndex - CommandName "

    'Find or Load based on Lookup/Relationship Index
    ''' <summary>
    '''  w/ CommandName string  Loads this collection using the IX_tblCommandMap_CommandName index
    ''' </summary>
    ''' <param name="pCommandName">CommandName String field value</param>
    ''' <returns>Integer, positive number would indicate the number of rows loaded into this collection.</returns>
    ''' <remarks>
    ''' </remarks>
    <DescriptionAttribute("Load a collection based on the IX_tblCommandMap_CommandName index on the CommandName column"), CategoryAttribute("IndexBasedLoadBy"), FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCommandMap_CommandName", "", False, False, False, "tblCommandMap", "CommandName")> _
    Public Overridable Function LoadByCommandName(ByVal pCommandName As String) As Integer
        ' The SQL comparison on CommandName follows the database collation's case rules, whereas
        ' htCommandKeys compares case-sensitively. A name can therefore match here and still miss
        ' in the map. LoadByCommandMapID has the same effect on the map.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CommandName = @CommandName"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@CommandName", pCommandName))
        LoadByCommandName = Load(cmd)
        cmd.Dispose()
    End Function

#End Region

#Region " Get                    "
    'Retrieves the cCommandMap with the specified value.
    'The function will return a cCommandMap (which can be nothing) representing the matching object
    ''' <summary>
    '''  w/ CommandMapID Finds the cCommandMap object in this collection based on the PK_tblCommandMap index (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCommandMapID">CommandMapID integer field value</param>
    ''' <returns>cCommandMap object if available or nothing if not found</returns>
    ''' <remarks>
    ''' </remarks>
    <DescriptionAttribute("Get an object in this collection based on the PK_tblCommandMap index on the CommandMapID column (PRIMARY KEY)"), CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetByCommandMapID(ByVal pCommandMapID As Int32) As cCommandMap
        ' CType narrows the base method's result to cCommandMap, as Option Strict requires; a
        ' Nothing result stays Nothing.
        GetByCommandMapID = CType(GetItemByFieldValue("CommandMapID", pCommandMapID), cCommandMap)
    End Function

    'Retrieves the cCommandMap with the specified value.
    'The function will return a cCommandMap (which can be nothing) representing the matching object
    ''' <summary>
    '''  w/ CommandName Finds the cCommandMap object in this collection based on the IX_tblCommandMap_CommandName index
    ''' </summary>
    ''' <param name="pCommandName">CommandName String field value</param>
    ''' <returns>cCommandMap object if available or nothing if not found</returns>
    ''' <remarks>
    ''' </remarks>
    <DescriptionAttribute("Get an object in this collection based on the IX_tblCommandMap_CommandName index on the CommandName column"), CategoryAttribute("IndexBasedGetBy")> _
    Public Overridable Function GetByCommandName(ByVal pCommandName As String) As cCommandMap
        ' This matches on the CommandName column value among the loaded items. The shortcut
        ' properties instead resolve names through htCommandKeys and the ID indexer.
        GetByCommandName = CType(GetItemByFieldValue("CommandName", pCommandName), cCommandMap)
    End Function

#End Region

#Region " Dispose                "
    ''' <summary>
    ''' Base disposal runs first. Clearing _GlobalClass afterwards makes any later GlobalClass call
    ''' return GlobalsShared instead of the instance-specific global object.
    ''' </summary>
    Protected Overrides Overloads Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub
#End Region

#End Region
End Class
