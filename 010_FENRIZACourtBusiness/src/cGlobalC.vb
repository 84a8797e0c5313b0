' Keeps shared, reference-counted registries of open cases and restitutions so that repeated opens
' of one ID return the same in-memory object, and the object is disposed only when its last holder
' closes it. Parties are loaded and disposed directly, with no registry. Audit history is read
' from view_Audit and tblAudit into DataTables, and one of the queries can be merged into a
' caller's table. BaseClassSaveBeginHandler runs each enabled automatic step in a fixed order
' whenever an item begins saving. AutoDocket finds the affected cases, matches changed fields to
' auto-docket definitions, and creates, parses, dates, sequences and saves the resulting docket
' entries.
Imports System.Security.Cryptography
Imports FENRIZA.SharedRemoting
Imports System.Xml
Imports System.IO
Imports System.Reflection
Imports BMDLInterface
Imports BMTagInterface
Imports System.Linq.Enumerable
Imports System.Collections.Specialized
Imports CourtConstants

Partial Public Class cGlobal
    Implements IDisposable

    ''' <summary>
    ''' Registry of open restitutions keyed by RestitutionID; each entry holds the shared object and
    ''' the number of outstanding opens.
    ''' </summary>
    Protected _OpenRestitutions As Dictionary(Of Integer, OpenRestitutionInfo)
    ''' <summary>
    ''' Incremented once per save-begin notification handled by BaseClassSaveBeginHandler; it is
    ''' never reset here.
    ''' </summary>
    Public SaveCount As Integer
    Protected _enableAutoDocketing As Boolean
    Protected _enableAutoTasking As Boolean
    Protected _enableAutoCompliancing As Boolean
    Protected _enableAutoFeeing As Boolean

#Region "Open Cases"

    ''' <summary>
    ''' Registry of open cases keyed by CaseID, holding OpenCaseInfo entries. Unknown keys read back
    ''' as Nothing rather than throwing, which the count helpers below rely on.
    ''' </summary>
    Protected _OpenCases As ListDictionary

    ''' <summary>
    ''' A case not yet registered is marked as in the global cases and registered with the given
    ''' object. Otherwise the existing entry's counter is incremented and the object already
    ''' registered is returned, which may differ from the instance passed in. Callers should
    ''' therefore use the return value.
    ''' </summary>
    Public Function OpenGlobalCase(ByRef pcCase As cCase) As cCase
        If pcCase Is Nothing Then
            Return Nothing
        End If
        OpenGlobalCase = Nothing
        Try
            Dim pinf As OpenCaseInfo = Nothing
            If Not _OpenCases.Contains(pcCase.CaseID) Then
                pcCase.IsInGlobalCases = True
                pinf = New OpenCaseInfo(pcCase)
                _OpenCases.Add(pcCase.CaseID, pinf)
            Else
                pinf = CType(_OpenCases(pcCase.CaseID), OpenCaseInfo)
                pinf.ReferenceCounter += 1
            End If
            ' Raised on every successful open, including when only the counter changed.
            RaiseEvent OpenCasesChanged(Me, System.EventArgs.Empty)
            OpenGlobalCase = pinf.CaseObject

        Catch ex As Exception
            ' Failures are rewrapped with the item's name, and the original exception is kept as
            ' the inner exception.
            Throw New ApplicationException("Open Global Case Error with item " & ElvaRo.Conversion.GetObjectName(pcCase) & ": " & ex.Message, ex)
            ' raise error
        End Try

    End Function
    ''' <summary>
    ''' Returns 0 for a CaseID that is not registered, because the dictionary lookup yields Nothing.
    ''' </summary>
    Public Function GlobalCaseRefenceCount(ByVal CaseID As Integer) As Integer
        Dim pinf As OpenCaseInfo
        pinf = CType(_OpenCases(CaseID), OpenCaseInfo)
        If pinf Is Nothing Then
            GlobalCaseRefenceCount = 0
        Else
            GlobalCaseRefenceCount = pinf.ReferenceCounter
        End If


    End Function

    ''' <summary>
    ''' Overwrites the counter with no range check; unregistered IDs are silently ignored.
    ''' </summary>
    Public Sub SetGlobalCaseRefernceCount(ByVal CaseID As Integer, ByVal cnt As Integer)
        Dim pinf As OpenCaseInfo
        pinf = CType(_OpenCases(CaseID), OpenCaseInfo)
        If pinf Is Nothing Then
            Exit Sub
        End If
        pinf.ReferenceCounter = cnt


    End Sub

    ''' <summary>
    ''' IDs of zero or less are ignored. Others are resolved through GetGlobalCase and released
    ''' once, without the extra-release option.
    ''' </summary>
    Public Sub CloseGlobalCase(ByVal caseID As Integer)
        If caseID <= 0 Then
            Exit Sub
        End If
        Dim item As cCase = GetGlobalCase(caseID)
        CloseGlobalCase(item)
    End Sub

    ''' <summary>
    ''' A count of exactly 1 is the last reference: the entry is removed, and the case is disposed
    ''' and cleared through ByRef, so the caller's variable becomes Nothing. Any other count,
    ''' including zero, is only decremented. With bRemoveFromOpenCasesDictionary, one further single
    ''' release follows if the case survived. Example: a count of 2 goes to 1, then the second call
    ''' removes it. A count of 3 ends at 1.
    ''' </summary>
    Public Sub CloseGlobalCase(ByRef pcCase As cCase, Optional ByVal bRemoveFromOpenCasesDictionary As Boolean = False)
        Try
            If Not (pcCase Is Nothing) AndAlso _OpenCases.Contains(pcCase.CaseID) Then
                Dim pinf As OpenCaseInfo
                Dim ref As Integer
                pinf = CType(_OpenCases(pcCase.CaseID), OpenCaseInfo)
                ref = pinf.ReferenceCounter
                Select Case ref
                    Case 1
                        ref -= 1
                        pinf.ReferenceCounter = ref


                        ' Remove it from the OpenCases
                        pcCase.IsInGlobalCases = False
                        _OpenCases.Remove(pcCase.CaseID)
                        pcCase.Dispose()
                        pcCase = Nothing
                    Case Else
                        ref -= 1
                        pinf.ReferenceCounter = ref
                End Select
                RaiseEvent OpenCasesChanged(Me, System.EventArgs.Empty)
                ' The recursive call uses the default False, so at most one extra release happens
                ' per call.
                If Not pcCase Is Nothing AndAlso bRemoveFromOpenCasesDictionary Then CloseGlobalCase(pcCase)
            End If
        Catch ex As Exception
            Throw New ApplicationException("Close Global Case Error with item " & ElvaRo.Conversion.GetObjectName(pcCase) & ": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Iterates a DataTable snapshot rather than _OpenCases itself, so entries removed while
    ''' closing do not disturb the loop. Each case gets the double release of CloseGlobalCase.
    ''' </summary>
    Public Sub CloseAllOpenCases()
        Dim item As cCase
        Dim dt As DataTable = GetOpenCasesTable()
        For Each row As DataRow In dt.Rows
            item = GetGlobalCase(CInt(row.Item("CaseID")))
            CloseGlobalCase(item, True)
        Next
    End Sub

    ''' <summary>
    ''' Builds a debug label such as "ID#12 (text)" and adds " *Disposed*" for disposed cases. It
    ''' returns "(None)" for Nothing.
    ''' </summary>
    Public Shared Function GetCaseString(ByVal pCase As cCase) As String
        GetCaseString = "(None)"
        If Not pCase Is Nothing Then
            GetCaseString = "ID#" & pCase.ID & " (" & pCase.ToString() & ")"
            If pCase.IsDisposed Then
                GetCaseString &= " *Disposed*"
            End If
        End If

    End Function

#End Region


#Region " Restitution Open Methods "
    Public Function RestitutionIsReferenced(ByVal piRestitutionID As Integer) As Boolean
        Return _OpenRestitutions.ContainsKey(piRestitutionID)
    End Function

    ''' <summary>
    ''' When the ID is not registered, a new restitution is loaded from the database. An ID of zero
    ''' or less after loading means no record was found, and Nothing is returned. Otherwise the
    ''' object is registered through the object overload. An ID that is already registered gets its
    ''' counter incremented here and returns the shared object. No change event is raised for
    ''' restitutions.
    ''' </summary>
    Public Function OpenGlobalRestitution(ByVal pRestitutionID As Integer) As cRestitution
        ' See if we can find the restitution in the global collection, if not, add it to the global collection
        Dim pRestitution As cRestitution = Nothing
        Dim pROI As OpenRestitutionInfo = Nothing

        If _OpenRestitutions.ContainsKey(pRestitutionID) Then
            pROI = _OpenRestitutions.Item(pRestitutionID)
        End If

        If pROI Is Nothing Then
            ' The restitution isn't open yet
            pRestitution = New cRestitution(Database, Me)
            pRestitution.Load(pRestitutionID)

            If pRestitution.ID <= 0 Then
                pRestitution = Nothing
                Return Nothing
            End If

            Return OpenGlobalRestitution(pRestitution)
        Else
            ' the referencecounter is incremented in this function now
            pRestitution = pROI.RestitutionObject
            pROI.ReferenceCounter += 1
        End If
        Return pRestitution
    End Function

    ''' <summary>
    ''' Same registration rule as OpenGlobalCase, but keyed by RestitutionID. An existing entry is
    ''' incremented, and its stored object is returned in place of the argument.
    ''' </summary>
    Public Function OpenGlobalRestitution(ByRef pcRestitution As cRestitution) As cRestitution
        If pcRestitution Is Nothing Then
            Return Nothing
        End If
        OpenGlobalRestitution = Nothing
        Try
            Dim pinf As OpenRestitutionInfo = Nothing
            If Not _OpenRestitutions.ContainsKey(pcRestitution.RestitutionID) Then
                pinf = New OpenRestitutionInfo(pcRestitution)
                _OpenRestitutions.Add(pcRestitution.RestitutionID, pinf)
            Else
                pinf = _OpenRestitutions.Item(pcRestitution.RestitutionID)
                pinf.ReferenceCounter += 1
            End If
            OpenGlobalRestitution = pinf.RestitutionObject

        Catch ex As Exception
            Throw New ApplicationException("Open Global Restitution Error with item " & ElvaRo.Conversion.GetObjectName(pcRestitution) & ": " & ex.Message, ex)
            ' raise error
        End Try

    End Function

    ''' <summary>
    ''' The parameter is ByVal, so setting it to Nothing after disposal does not clear the caller's
    ''' reference. At a count of 1, the entry is removed and its object link is cleared before
    ''' disposal. Other counts are only decremented.
    ''' </summary>
    Public Sub CloseGlobalRestitution(ByVal pRestitution As cRestitution)
        Try
            If Not pRestitution Is Nothing AndAlso _OpenRestitutions.ContainsKey(pRestitution.RestitutionID) Then
                Dim pinf As OpenRestitutionInfo
                Dim ref As Integer
                pinf = _OpenRestitutions.Item(pRestitution.RestitutionID)
                ref = pinf.ReferenceCounter
                Select Case ref
                    Case 1
                        ref -= 1

                        ' Remove it from the OpenRestitutions
                        _OpenRestitutions.Remove(pRestitution.RestitutionID)
                        pinf.ReferenceCounter = ref
                        pinf.RestitutionObject = Nothing

                        pRestitution.Dispose()
                        pRestitution = Nothing

                    Case Else
                        ref -= 1
                        pinf.ReferenceCounter = ref
                End Select
            End If

        Catch ex As Exception
            Throw New ApplicationException("Close Global Restitution Error with item " & ElvaRo.Conversion.GetObjectName(pRestitution) & ": " & ex.Message, ex)
        End Try
    End Sub

#End Region

#Region " Party Methods "

    Public Event OpenPartiesChanged As OpenPartiesChangedEventHandler
    Public Event PartyDisposed As PartyDisposedEventHandler

    ''' <summary>
    ''' Returns only the column layout (PartyID, Count, DisplayName, PrimaryPartyType,
    ''' LastModified), with no rows.
    ''' </summary>
    Public Function GetOpenPartysTable() As DataTable
        Const count As String = "Count"
        Const PartyID = "PartyID"
        Const PrimaryPartyType = "PrimaryPartyType"

        Dim dt As New DataTable
        dt.Columns.Add(PartyID, GetType(Integer))
        dt.Columns.Add(count, GetType(Integer))
        dt.Columns.Add("DisplayName", GetType(String))
        dt.Columns.Add(PrimaryPartyType, GetType(String))
        dt.Columns.Add("LastModified", GetType(DateTime))

        Return dt
    End Function

#Region " IsPartyOpen "
    Public Function IsPartyOpen(ByVal piPartyID As Integer) As Boolean
        Return False
    End Function
#End Region

#Region " OpenGlobalParty "
    ''' <summary>
    ''' Every call loads a fresh cParty instance; nothing is cached or counted. An ID of zero or
    ''' less after loading means not found, and Nothing is returned.
    ''' </summary>
    Public Function OpenGlobalParty(ByVal piPartyID As Integer) As cParty
        Dim pParty As cParty = Nothing

        pParty = New cParty(Database, Me)
        pParty.Load(piPartyID)

        If pParty.ID <= 0 Then
            pParty = Nothing
            Return Nothing
        End If
        Return OpenGlobalParty(pParty)
    End Function

    ''' <summary>
    ''' Returns the argument unchanged, or Nothing for Nothing.
    ''' </summary>
    Public Function OpenGlobalParty(ByRef pcParty As cParty) As cParty
        If pcParty Is Nothing Then
            Return Nothing
        End If

        OpenGlobalParty = pcParty
    End Function

#End Region

    ''' <summary>
    ''' Forwards a party's disposal notification to subscribers of PartyDisposed, keeping the
    ''' original sender.
    ''' </summary>
    Private Sub PartyDisposedHandler(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent PartyDisposed(sender, e)

    End Sub

    ''' <summary>
    ''' Disposes the party at once, whatever other holders it has, because parties have no reference
    ''' counting.
    ''' </summary>
    Public Sub CloseGlobalParty(ByRef pcParty As cParty)
        Try
            If Not pcParty Is Nothing Then
                pcParty.Dispose()
            End If
        Catch ex As Exception
            Throw New ApplicationException("Close Global Party Error with item " & ElvaRo.Conversion.GetObjectName(pcParty) & ": " & ex.Message, ex)
        End Try
    End Sub

#End Region
#Region " Audit History "


#Region " Audit History "
    ''' <summary>
    ''' Returns one row per audit record whose old or new XML contains the field, newest first.
    ''' Table name and ID are passed as parameters, but the field name is written into the XPath
    ''' text after EscapeSQL. Example: psFieldName "Status" gives the value path "(/Status)[1]",
    ''' which reads the first Status element as varchar(max), and the existence test "/Status".
    ''' </summary>
    Public Function GetAuditHistoryDataForTableFieldID(ByVal psTableName As String, ByVal psFieldName As String, ByVal piID As Integer) As DataTable
        Dim ptbl As DataTable = Nothing
        Dim xmlFieldName As String = "(/" & psFieldName & ")[1]"
        Dim newXMLExists As String = "/" & psFieldName
        ' WITH (NOLOCK) reads without waiting on locks, so rows from uncommitted transactions can
        ' appear.
        Dim SQL As String = "SELECT " &
            "    CreateDate As Modified, OldXML.value('" & ElvaRo.StringUtils.EscapeSQL(xmlFieldName) & "', 'varchar(max)') As [Changed From], " &
            Environment.NewLine & "NewXML.value('" & ElvaRo.StringUtils.EscapeSQL(xmlFieldName) & "', 'varchar(max)') " & Environment.NewLine & "                      AS [Changed To], " &
            Environment.NewLine & " UserLogin As [By], HostAddress As [On], LoginSource As Version, Action FROM         view_Audit  WITH (NOLOCK) " & Environment.NewLine &
            "WHERE     (SourceTableName = @TableName And SourceTableID = @TableID) And ((NewXML.exist('" & ElvaRo.StringUtils.EscapeSQL(newXMLExists) & "') = 1) Or (OldXML.exist('" &
            ElvaRo.StringUtils.EscapeSQL(newXMLExists) & "') = 1)) " & Environment.NewLine & "ORDER BY CreateDate DESC"

        Dim pcmd As Common.DbCommand = Database.GetCommand(SQL)
        pcmd.Parameters.Add(Database.Param("TableName", psTableName))
        pcmd.Parameters.Add(Database.Param("TableID", piID))
        ptbl = Database.GetDataSet(pcmd, False).Tables(0)
        Return ptbl

    End Function

    ''' <summary>
    ''' Returns the complete old and new XML for every audit row of one record. AuditID is included
    ''' because FillTableAuditHistoryDataForTableID uses it as the merge key.
    ''' </summary>
    Public Function GetAuditHistoryDataForTableID(ByVal psTableName As String, ByVal piID As Integer) As DataTable
        Dim ptbl As DataTable = Nothing

        Dim SQL As String = "SELECT  SourceTableName As [Table Name], SourceTableID As ID, AuditID, CreateDate As Modified, " &
            " UserLogin As [By], HostAddress As [On], LoginSource As Version, Action, OldXML As [Changed From], " & Environment.NewLine & "NewXML " & Environment.NewLine &
            "                      AS [Changed To] " & Environment.NewLine & "FROM         view_Audit  WITH (NOLOCK) " & Environment.NewLine &
            "WHERE    SourceTableName = @TableName And SourceTableID = @TableID" & Environment.NewLine & "ORDER BY CreateDate DESC"

        Dim pcmd As Common.DbCommand = Database.GetCommand(SQL)
        pcmd.Parameters.Add(Database.Param("TableName", psTableName))
        pcmd.Parameters.Add(Database.Param("TableID", piID))
        ptbl = Database.GetDataSet(pcmd, False).Tables(0)
        Return ptbl

    End Function

    ''' <summary>
    ''' Gets Deleted Object information about a particular table that is associated with a current table row 
    ''' </summary>
    Public Function GetAuditHistoryDataDeletedForTable(parentTableName As String, parentTableID As Integer, sourceTableName As String) As DataTable
        ' Selects only DELETE actions for child rows of the given source table that were attached
        ' to the given parent row.
        Const SQL As String = "SELECT * from tblAudit WHERE Action = 'DELETE' AND ParentTableName = @ParentTableName And ParentTableID = @ParentTableID AND SourceTableName = @SourceTableName"
        Dim ptbl As DataTable = Nothing
        Dim pcmd As Common.DbCommand = Database.GetCommand(SQL)
        pcmd.Parameters.Add(Database.Param("ParentTableName", parentTableName))
        pcmd.Parameters.Add(Database.Param("ParentTableID", parentTableID))
        pcmd.Parameters.Add(Database.Param("SourceTableName", sourceTableName))
        ptbl = Database.GetDataSet(pcmd, False).Tables(0)
        Return ptbl
    End Function

    ''' <summary>
    ''' Deserializes Audit data to an object
    ''' </summary>
    ''' <param name="objectType">The type of object to render the xmldata to</param>
    Public Function GetDeletedObjectToString(xmlData As String, objectType As String) As String
        Dim s As String = ""
        Try
            Dim pBaseItem As FENRIZABaseClassItem = ElvaRo.ObjectFactory.Create(objectType)
            Dim sr As New StringReader(xmlData)
            Dim xr As System.Xml.XmlReader = System.Xml.XmlReader.Create(sr)

            For Each pi As PropertyInfo In pBaseItem.GetType.GetProperties()

                If pi.CanRead Then
                    Try
                        xr.ReadToFollowing(pi.Name)
                        pBaseItem.FieldByName(pi.Name) = xr.ReadElementContentAsString()
                    Catch

                    End Try


                End If
            Next
            s = pBaseItem.ToString()
        Catch
            'throw away
        End Try

        Return s
    End Function

    ''' <summary>
    ''' Merges the audit rows of one record into pDT. Missing columns are added first so that every
    ''' copied value has a target. Then rows whose AuditID is not yet present are appended, so
    ''' repeated calls add no duplicates.
    ''' </summary>
    Public Sub FillTableAuditHistoryDataForTableID(ByVal psTableName As String, ByVal piID As Integer, ByVal pDT As DataTable)
        Dim ptbl As DataTable
        Dim pColumn As DataColumn
        Dim nRow As DataRow

        ptbl = GetAuditHistoryDataForTableID(psTableName, piID)

        For Each pColumn In ptbl.Columns
            If pDT.Columns.Contains(pColumn.ColumnName) = False Then
                pDT.Columns.Add(pColumn.ColumnName, pColumn.DataType)
            End If
        Next

        For Each nRow In ptbl.Rows
            ' Rows.Find needs pDT to have a primary key, matched here against the AuditID value;
            ' without one it throws.
            If pDT.Rows.Find(nRow.Item("AuditID")) Is Nothing Then
                Dim nNew As DataRow = pDT.NewRow
                For Each pColumn In ptbl.Columns
                    nNew.Item(pColumn.ColumnName) = nRow.Item(pColumn)
                Next
                pDT.Rows.Add(nNew)
            End If
        Next

    End Sub

#End Region


#End Region
#Region " Auto Alerting, Tasking, Docketing, Compliancing and Fee Setup "

    ''' <summary>
    ''' Each switch only gates its step in BaseClassSaveBeginHandler. AutoDocket also checks the
    ''' item's own EnableAutoDocket.
    ''' </summary>
    Public Property EnableAutoDocketing() As Boolean
        Get
            Return _enableAutoDocketing
        End Get
        Set(ByVal value As Boolean)
            _enableAutoDocketing = value
        End Set
    End Property

    Public Property EnableAutoTasking() As Boolean
        Get
            Return _enableAutoTasking
        End Get
        Set(ByVal value As Boolean)
            _enableAutoTasking = value
        End Set
    End Property

    Public Property EnableAutoCompliancing() As Boolean
        Get
            Return _enableAutoCompliancing
        End Get
        Set(ByVal value As Boolean)
            _enableAutoCompliancing = value
        End Set
    End Property

    ''' <summary>
    ''' Alerting, emailing and actions are auto-implemented properties with no separate field,
    ''' unlike the other switches.
    ''' </summary>
    Public Property EnableAutoAlerting() As Boolean

    Public Property EnableAutoFeeing() As Boolean
        Get
            Return _enableAutoFeeing
        End Get
        Set(ByVal value As Boolean)
            _enableAutoFeeing = value
        End Set
    End Property

    Public Property EnableAutoEmailing() As Boolean

    Public Property EnableAutoActions() As Boolean

    ''' <summary>
    ''' Runs the seven automatic steps in the order numbered below, each with the saving item and
    ''' its changed fields. A step runs only when its switch is on and its own in-progress flag is
    ''' clear. This keeps a save made inside a step, such as the docket saves in AutoDocket, from
    ''' starting that same step again.
    ''' </summary>
    Protected Sub BaseClassSaveBeginHandler(sender As Object, e As FENRIZABaseClassItem.BaseClassSaveBeginEventArgs)
        SaveCount += 1

        '1st - Docketing
        If EnableAutoDocketing AndAlso Not AutoDocketing Then
            AutoDocket(CType(sender, FENRIZABaseClassItem), e.FieldChangeCollection)
        End If

        '2nd - Tasking
        If EnableAutoTasking AndAlso Not AutoTasking Then
            AutoTask(CType(sender, FENRIZABaseClassItem), e.FieldChangeCollection)
        End If

        '3rd - Compliancing
        If EnableAutoCompliancing AndAlso Not AutoCompliancing Then
            AutoCompliance(CType(sender, FENRIZABaseClassItem), e.FieldChangeCollection)
        End If

        '4th - Alerting
        If EnableAutoAlerting AndAlso Not AutoAlerting Then
            AutoAlert(CType(sender, FENRIZABaseClassItem), e.FieldChangeCollection)
        End If

        '5th - Fee Setup
        If EnableAutoFeeing AndAlso Not AutoFeeing Then
            AutoFee(CType(sender, FENRIZABaseClassItem), e.FieldChangeCollection)
        End If

        '6th - Auto-Emailing
        If EnableAutoEmailing AndAlso Not AutoEmailing Then
            AutoEmail(CType(sender, FENRIZABaseClassItem), e.FieldChangeCollection)
        End If

        '7th - Auto-Actions
        If EnableAutoActions AndAlso Not AutoActioning Then
            AutoAction(CType(sender, FENRIZABaseClassItem), e.FieldChangeCollection)
        End If

    End Sub

    ''' <summary>
    ''' Creates docket entries on the affected cases for fields that changed in pcItem. Nothing
    ''' happens when the item is deleted, when the change collection is Nothing, or when the item
    ''' disables auto-docketing. AutoDocketing stays True while work is in progress and is cleared
    ''' in Finally even on errors or early exits.
    ''' </summary>
    Public Sub AutoDocket(ByVal pcItem As FENRIZABaseClassItem, ByVal phtChangeCollection As HybridDictionary)
        Dim iID As Integer = 0
        Dim pcCollection As New ArrayList
        Dim one_case_id As Integer = 0
        Dim autodocketFieldIDs As New Generic.List(Of Integer)
        If pcItem.IsDeleted Then Exit Sub
        Try
            iID = pcItem.ID

            If phtChangeCollection Is Nothing Then
                Exit Sub
            End If

            If Not pcItem.EnableAutoDocket Then Exit Sub
            AutoDocketing = True

            Dim pcCase As cCase = Nothing

            ' In single-case mode, the item's parent chain is climbed until a cCase is reached or
            ' the chain ends. An item that is itself a cCase is used directly. A read-only or
            ' missing case ends the call.
            If Not pcItem.MultiCaseAutoDocket Then
                ' Get the Defendant for the Item that was changed

                Dim oBase As FENRIZABaseClassItem = pcItem
                Dim oCol As IPTGBaseClassCollection = pcItem.ParentCollection()
                Do Until TypeOf oBase Is cCase
                    If Not oCol Is Nothing Then
                        oBase = oCol.ParentItem
                        If Not oBase Is Nothing Then
                            oCol = oBase.ParentCollection
                        Else
                            oCol = Nothing
                        End If
                    Else
                        oBase = Nothing
                        Exit Do
                    End If
                    If oBase Is Nothing Then
                        Exit Do
                    End If
                Loop

                If Not (oBase Is Nothing) AndAlso TypeOf oBase Is cCase AndAlso Not CType(oBase, cCase).IsReadOnly Then
                    pcCollection.Add(CType(oBase, cCase))
                End If

                If pcCollection.Count = 0 Then Exit Sub

                ' Get a link to that case
                one_case_id = CType(oBase, cCase).CaseID

            Else
                ' In multi-case mode, each listed case is opened through the registry. Read-only
                ' cases and repeated IDs are closed again at once so that their extra reference is
                ' released. Only writable, distinct cases are kept.
                For Each caseid As Integer In pcItem.AutoDocketCaseIDs
                    pcCase = OpenGlobalCase(caseid)
                    If Not (pcCase Is Nothing) Then
                        If Not pcCase.IsReadOnly AndAlso Not pcCollection.Contains(pcCase) Then
                            pcCollection.Add(pcCase)
                        Else
                            CloseGlobalCase(pcCase)
                        End If
                    End If
                Next
            End If

            ' Get the Docket Codes being affected

            Dim ienumerator As IDictionaryEnumerator = phtChangeCollection.GetEnumerator
            ienumerator.Reset()
            ' For every changed field and every kept case, the auto-docket definitions for that
            ' table and field are looked up. A definition's docket code is queued on the case only
            ' if the case lacks it and its conditionals pass. The definition IDs are recorded in
            ' the order they are queued.
            Do While ienumerator.MoveNext
                For Each pcCourtCase As cCase In pcCollection

                    ' Find the right fields
                    For Each field As cAutoDocketField In AutoDocketFields.GetByTableNameFieldName(pcItem.GetTableName, (CType(ienumerator.Entry, DictionaryEntry).Key.ToString))

                        ' If the defendant doesn't have the DocketCode, then add it to the collection
                        If Not pcCourtCase.DocketCodeCollection.Contains(field.DocketCodeID.ToString) AndAlso (field.CheckConditionals(pcItem, pcCourtCase)) Then

                            pcCourtCase.DocketCodeCollection.Add(DocketCodes(field.DocketCodeID), field.DocketCodeID.ToString, Nothing, Nothing)
                            autodocketFieldIDs.Add(field.AutoDocketFieldID)
                        End If

                    Next

                    AutoDocketFields.ResetAdded()

                Next
            Loop
            ' This position runs across all queued codes of all cases, including Nothing entries,
            ' and indexes autodocketFieldIDs. Example: one case with codes queued for definitions
            ' 7 and 9 gives positions 0 and 1, mapping to 7 and 9. Positions past the end of the
            ' list leave AutoDocketFieldID unset.
            Dim autodocketfieldid_pos As Integer = -1
            For Each pcCourtCase As cCase In pcCollection
                For Each pcDocketCode As cDocketCode In pcCourtCase.DocketCodeCollection
                    autodocketfieldid_pos += 1
                    If pcDocketCode Is Nothing Then

                    Else
                        Dim sParsedText As String = pcDocketCode.Parse(pcItem)
                        ' A code whose parsed text is blank produces no docket.
                        If sParsedText.Trim <> "" Then
                            Dim pDocket As cCaseDocket = Nothing
                            Dim new_docket As Boolean = True
                            ' For charges, new_docket takes IsDocketed. A charge that was not yet
                            ' docketed therefore always gets a new docket, even for one-occurrence
                            ' codes, and is then marked docketed below. Its later saves reuse the
                            ' existing docket.
                            If TypeOf pcItem Is cCaseCharge Then
                                new_docket = CType(pcItem, cCaseCharge).IsDocketed
                            End If
                            ' One-occurrence codes look up an existing docket by source table,
                            ' source ID and code, and create one only if none is found.
                            If pcDocketCode.OneOccurrenceOnly AndAlso new_docket Then
                                pDocket = pcCourtCase.CaseDockets.GetOneOccurenceOnlyDocket(pcItem.GetTableName(), pcItem.ID, pcDocketCode.DocketCodeID())
                                If pDocket Is Nothing Then
                                    pDocket = pcCourtCase.CaseDockets.CreateNew
                                    pDocket.GeneratedFromAutodocketRecently = True
                                End If
                            Else
                                pDocket = pcCourtCase.CaseDockets.CreateNew
                                pDocket.GeneratedFromAutodocketRecently = True
                                If autodocketfieldid_pos < autodocketFieldIDs.Count Then
                                    pDocket.AutoDocketFieldID = autodocketFieldIDs(autodocketfieldid_pos)
                                End If
                            End If

                            pDocket.ICPEventID = pcCourtCase.ICPEventID

                            With pDocket
                                .DocketCodeID = pcDocketCode.DocketCodeID

                                ' Set Hide Code on an ActionDetail
                                If TypeOf pcItem Is cCaseProcessAction AndAlso pcDocketCode.DefaultHideCode = eHideCode.Normal Then
                                    If CType(pcItem, cCaseProcessAction).ActiveProcess Then
                                        .HideCode = eHideCode.HideAll
                                    Else
                                        .HideCode = eHideCode.Normal
                                    End If

                                ElseIf TypeOf pcItem Is cCheck Then
                                    .HideCode = eHideCode.HideAll
                                End If

                                .DocketText = sParsedText

                                ' Parser errors are logged as warnings only; the docket is still
                                ' created with whatever text was produced.
                                If pcDocketCode.Parser.ErrorCount > 0 Then
                                    LogMessage("AutoDocket from " & pcItem.GetType.Name & " (" & pcItem.ToString() & ") had " & pcDocketCode.Parser.ErrorCount &
                                        " error(s) - " & pDocket.DocketText & " from Docket Code: " & pcDocketCode.DocketCode & "(ID: " & pcDocketCode.ID & ")" &
                                               " Original Docket Text: """ & pcDocketCode.DocketText & """", Nothing, TraceEventType.Warning, False)
                                End If

                                'Set docket date
                                Dim parsedDate As DateTime = DateTime.MinValue
                                ' ParseDate fills parsedDate and returns a message. A non-empty
                                ' message other than the text of an unset date is logged as a
                                ' date-parsing problem.
                                If pcDocketCode.DocketDateDefault <> "" Then
                                    Dim sParseDateResult As String = pcDocketCode.ParseDate(pcItem, parsedDate)
                                    If sParseDateResult <> "" AndAlso sParseDateResult.Trim <> "1/1/0001 12:00:00 AM" Then
                                        LogMessage("AutoDocket DateParsing from " & pcItem.GetType.Name & " (" & pcItem.ToString() & ") had " & pcDocketCode.Parser.ErrorCount &
                                        " error(s) - " & sParseDateResult & " from Docket Code: " & pcDocketCode.DocketCode & "(ID: " & pcDocketCode.ID & ")", Nothing, TraceEventType.Warning, False)
                                    End If
                                End If
                                ' When no date came out of parsing, the database server's current
                                ' date, without the time, is used.
                                If parsedDate = DateTime.MinValue Then
                                    parsedDate = Database.GetCurrentDateTime.Date
                                End If
                                .DocketDate = parsedDate

                                .SourceTableID = pcItem.ID
                                .SourceTableName = pcItem.GetTableName

                                ' Need to know exactly where we are at in the docket code order and
                                ' set ours to be one less than where we are at or 1 if this is the first code
                                ' look at the current pdocketCode sequence offset
                                If pcDocketCode.SequenceOffset > 0 Then
                                    While .DocketSequenceNumber > pcDocketCode.SequenceOffset
                                        .DecreaseSequence()
                                    End While
                                ElseIf pcDocketCode.SequenceOffset < 0 Then
                                    Dim absPos As Integer = .DocketSequenceNumber
                                    If (absPos + pcDocketCode.SequenceOffset) > 0 Then
                                        absPos = absPos + pcDocketCode.SequenceOffset
                                        While .DocketSequenceNumber > absPos
                                            .DecreaseSequence()
                                        End While
                                    End If

                                End If
                                If .DocketText.Trim.Length > 0 Then
                                    ' The docket is saved only when it belongs to a case with a
                                    ' positive CaseID.
                                    If Not pDocket.ParentCaseDockets Is Nothing AndAlso Not pDocket.ParentCaseDockets.ParentCase Is Nothing AndAlso pDocket.ParentCaseDockets.ParentCase.CaseID > 0 Then .Save()
                                Else
                                    If pDocket.ID >= 0 Then
                                        .Delete(True)
                                    End If
                                End If
                            End With

                            If TypeOf pcItem Is cCaseCharge Then
                                If Not new_docket Then
                                    CType(pcItem, cCaseCharge).IsDocketed = True
                                End If
                            End If
                            pDocket = Nothing
                            ' Flags the case's docket list as changed by this run.
                            pcCourtCase.CaseDockets.CaseDocketAdded = True

                        End If

                    End If

                Next
            Next

            pcCase = Nothing

            AutoDocketing = False

        Catch ex As Exception
            ' Wraps any failure with the item's name and ID. The original exception is kept as the
            ' inner exception.
            Throw New ApplicationException("Error During Autodocketing for Item " & ElvaRo.Conversion.GetObjectName(pcItem) & " ID#" & iID & ": " & ex.Message, ex)
        Finally
            ' Each kept case has its queued codes cleared. Cases are closed unless they are the
            ' single-mode case, which balances every open made in multi-case mode; in single mode
            ' nothing is closed.
            For Each pc As cCase In pcCollection
                pc.DocketCodeCollection.Clear()  'necessary to prevent additional autodockets from being added into the que
                If Not pc.CaseID = one_case_id Then
                    CloseGlobalCase(pc)

                End If
            Next
            pcCollection.Clear()
            pcCollection = Nothing
            AutoDocketing = False

        End Try

    End Sub

#End Region

End Class
