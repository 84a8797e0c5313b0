Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.BusinessInterface
Imports ElvaRo

''' <summary>
''' Holds a query definition that turns its stored SQL text and its query fields into a command and
''' runs it. It fills field values from business items or user input and reports rights by passing
''' its AccessRightName to the current database user's rights.
''' </summary>
Public Class cQuery
    Inherits FENRIZA.Court.Business.cBaseQuery
    Implements ElvaRo.IRightsSupport

#Region " Class Objects, Properties and Methods "
    ''' <summary>
    ''' Docket entry associated with this query. ClearQueryFieldValues resets it to Nothing.
    ''' </summary>
    Private _QueryAutoDocket As cCaseDocket = Nothing
    ''' <summary>
    ''' Text substitutions that the QueryText and QueryTextWithDasboardDefaults getters apply to the
    ''' base query text on every read, in the order they were added. AddTextReplacement skips
    ''' entries the list already contains, and ClearQueryFieldValues empties the list.
    ''' </summary>
    Private _queryReplaces As List(Of cQueryReplace) = New List(Of cQueryReplace)
    ''' <summary>
    ''' Public flag kept on the instance. ClearQueryFieldValues has a parameter with the same name,
    ''' which shadows this field inside that method, so the field itself does not decide what that
    ''' method clears.
    ''' </summary>
    Public PreserveUserEnteredValues As Boolean = False
    ''' <summary>
    ''' Filled as a side effect whenever ProgramControl is parsed and has text after a "|".
    ''' Integer.TryParse writes 0 here when that text is not an integer.
    ''' </summary>
    Public CourtIDForNewRecord As Integer = 0

    ''' <summary>
    ''' Looks up a key in ProgramControl, read as "key=value,key,...|courtID". For
    ''' "Print=Yes,Modal|12", asking for "print" returns "Yes", "modal" returns "" and an absent key
    ''' returns "". In each case CourtIDForNewRecord becomes 12.
    ''' </summary>
    Public Function GetProgramControlValue(ByVal psProgramControlKey As String) As String
        Dim lsPC() As String

        ' Part 0 holds the comma list of settings. Part 1, when present, holds the court ID for
        ' new records.
        lsPC = Strings.Split(ProgramControl, "|")
        If lsPC.Length > 1 Then
            Integer.TryParse(lsPC(1), CourtIDForNewRecord)
        End If
        lsPC = Split(lsPC(0), ",")

        Dim lsKey As String = ""
        Dim lsValue As String = ""
        For Each ls As String In lsPC
            If ls.Contains("=") Then
                ' Only the first "=" splits the entry, so "a=b=c" gives key "a". The next line
                ' takes the remaining length from the right, which gives value "b=c".
                lsKey = Strings.Left(ls, ls.IndexOf("="))
                lsValue = Strings.Right(ls, ls.Length - lsKey.Length - 1)
            Else
                lsKey = ls
                lsValue = ""
            End If

            ' Keys are compared after ToLower on both sides. The first matching entry wins, and a
            ' later duplicate key is never reached.
            If lsKey.ToLower = psProgramControlKey.ToLower Then
                Return lsValue
            End If
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Parses ProgramControl the same way as GetProgramControlValue but only reports whether the
    ''' key is present, so a bare key such as "Modal" counts. It also updates CourtIDForNewRecord as
    ''' a side effect.
    ''' </summary>
    Public Function ProgramControlExists(ByVal psProgramControlKey As String) As Boolean
        Dim lsPC() As String

        lsPC = Split(ProgramControl, "|")

        If lsPC.Length > 1 Then
            Integer.TryParse(lsPC(1), CourtIDForNewRecord)
        End If
        lsPC = Split(lsPC(0), ",")

        Dim lsKey As String = ""
        For Each ls As String In lsPC
            If ls.Contains("=") Then
                lsKey = Strings.Left(ls, ls.IndexOf("="))
            Else

                lsKey = ls
            End If

            ' Case-insensitive comparison under the current culture, which differs from the
            ' ToLower comparison in GetProgramControlValue.
            If String.Equals(lsKey, psProgramControlKey, StringComparison.CurrentCultureIgnoreCase) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Every working instance must come through this constructor so the base class receives the
    ''' database and the global context.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)

        MyBase.New(pDB, pGlobal)
    End Sub
    ''' <summary>
    ''' The True argument makes any call to this constructor a compile error rather than a warning.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Loads the record for the given ID through the named stored procedure and returns whatever
    ''' LoadProcedure returns.
    ''' </summary>
    Public Overloads Overrides Function Load(ByVal piID As Integer) As Integer
        Return LoadProcedure("win_QueryByID_2_4", "@QueryID", piID)
    End Function

    ''' <summary>
    ''' Creates the court-type link collection on first read and caches it. Only a saved query (ID
    ''' &gt; 0) loads links by QueryID, so a new query gets an empty collection. The parent
    ''' references are set before InitChildClass runs.
    ''' </summary>
    Public Overrides ReadOnly Property CourtTypeQueries As cCourtTypeQueries
        Get
            If _FKT_CourtTypeQueries Is Nothing Then
                _FKT_CourtTypeQueries = New cCourtTypeQueries(_DB_, _GlobalClass)
                If Me.ID > 0 Then
                    _FKT_CourtTypeQueries.LoadByQueryID(Me.QueryID)
                End If
                _FKT_CourtTypeQueries.ParentItem = Me
                _FKT_CourtTypeQueries.ParentQuery = Me
                InitChildClass(_FKT_CourtTypeQueries)
            End If
            Return _FKT_CourtTypeQueries
        End Get
    End Property

    Public Property QueryAutoDocket() As cCaseDocket
        Get
            Return _QueryAutoDocket
        End Get
        Set(value As cCaseDocket)
            _QueryAutoDocket = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the court ID after "|" into CourtIDForNewRecord. Unlike the two lookup methods above,
    ''' it leaves the field unchanged when ProgramControl has no "|".
    ''' </summary>
    Public Sub SetCourtIDForNewRecord()
        If ProgramControl.Contains("|") Then
            Dim lsProgramControlSplit() As String = Strings.Split(Me.ProgramControl, "|")
            If lsProgramControlSplit.Length > 1 Then
                Integer.TryParse(lsProgramControlSplit(1), Me.CourtIDForNewRecord)
            End If
        End If
    End Sub
#End Region

#Region "Query Text Replacement"
    ''' <summary>
    ''' Duplicate detection relies on List.Contains, so it uses cQueryReplace's equality.
    ''' </summary>
    Public Sub AddTextReplacement(ByVal pqueryReplace As cQueryReplace)
        If _queryReplaces.Contains(pqueryReplace) = False Then
            _queryReplaces.Add(pqueryReplace)
        End If
    End Sub

    Public Sub ClearQueryReplaces()
        If _queryReplaces IsNot Nothing Then
            _queryReplaces.Clear()
        End If
    End Sub
#End Region

#Region "Run Query"
    ''' <summary>
    ''' True when QueryFields has a field whose object type is the given type, as found by
    ''' GetQueryFieldByFieldObjectType.
    ''' </summary>
    Public Function RequiresType(ByVal ptype As Type) As Boolean
        Return Not (Me.QueryFields.GetQueryFieldByFieldObjectType(ptype) Is Nothing)
    End Function
    ''' <summary>
    ''' Gets the prepared text from GetQueryText, then binds each field that has a value as a
    ''' parameter or substitutes it into the text, and returns the filled DataSet.
    ''' multiPrintAllItems maps a multiprint field's QueryFieldID to the items whose IDs fill a
    ''' list. multiPrintSingleItems maps it to one item whose property feeds another field.
    ''' </summary>
    Public Function RunQuery(Optional ByVal multiPrintAllItems As SortedList(Of Integer, List(Of FENRIZABaseClassItem)) = Nothing, Optional ByVal multiPrintSingleItems As SortedList(Of Integer, FENRIZABaseClassItem) = Nothing) As System.Data.DataSet
        Dim lsSQL = GetQueryText()
        Dim lcmd As DbCommand = Nothing

        'Create the command object using the current default database.
        If lsSQL.Trim = "" Then
            Throw New InvalidQueryException("Blank SQL for query " & Me.QueryKey & " (ID:" & Me.QueryID & ")",
                                       Me.QueryKey, Me.ID, Me.QueryText, Nothing)
        End If
        Try

            ' A leading "~" marks the text as a stored procedure name. Replace removes every "~"
            ' in the text, not just the first.
            If lsSQL.StartsWith("~") Then
                lcmd = _DB.GetCommand(lsSQL.Replace("~", ""))
                lcmd.CommandType = CommandType.StoredProcedure
            Else
                lcmd = _DB.GetCommand(lsSQL)
            End If


            ' Fields whose value is empty, whitespace or "*" get no parameter at all. For optional
            ' fields, GetQueryText has already turned their condition into "1=1".
            For Each qf As cQueryField In Me.QueryFields
                If ElvaRo.StringUtils.GetString(qf.FieldValue, "").ToString <> "*" And ElvaRo.StringUtils.GetString(qf.FieldValue, "").Trim <> String.Empty Then
                    ' Signature field values are always converted to int32 before binding.
                    If String.Compare(qf.FieldType, "signature", True) = 0 Then
                        lcmd.Parameters.Add(_DB.Param(qf.FieldName, ElvaRo.Conversion.StringToTypedObject("int32", qf.FieldValue), qf.FieldDBType))
                    ElseIf String.Compare(qf.FieldType, "multiprint", True) = 0 AndAlso qf.MultiPrintOption = eMultiPrintOptions.AllAsCommaDelimitedString AndAlso multiPrintAllItems IsNot Nothing AndAlso qf.MultiPrintQueryFieldID > 0 AndAlso Me.QueryFields.Contains(qf.MultiPrintQueryFieldID) Then
                        Dim lMultiReplace As cQueryReplace
                        If multiPrintAllItems.ContainsKey(qf.QueryFieldID) = False OrElse multiPrintAllItems.Item(qf.QueryFieldID).Count = 0 Then
                            lMultiReplace = New cQueryReplace("@" & Me.QueryFields.Item(qf.MultiPrintQueryFieldID).FieldName, "0", False)
                        Else
                            lMultiReplace = New cQueryReplace("@" & Me.QueryFields.Item(qf.MultiPrintQueryFieldID).FieldName, String.Join(",", multiPrintAllItems.Item(qf.QueryFieldID).Select(Function(x) x.ID.ToString).ToArray), False)
                        End If
                        ' Stored as well as applied now, so later reads of QueryText carry the
                        ' same substitution until ClearQueryFieldValues runs.
                        Me.AddTextReplacement(lMultiReplace)
                        If lMultiReplace.IsValid = True Then lsSQL = lsSQL.Replace(lMultiReplace.VariableName, lMultiReplace.ReplacementText)
                    ElseIf String.Compare(qf.FieldType, "multiprint", True) = 0 AndAlso qf.MultiPrintOption = eMultiPrintOptions.SingleValuesInCurrentQuery AndAlso multiPrintSingleItems IsNot Nothing AndAlso multiPrintSingleItems.ContainsKey(qf.QueryFieldID) AndAlso multiPrintSingleItems(qf.QueryFieldID) IsNot Nothing AndAlso qf.MultiPrintQueryFieldID > 0 AndAlso Me.QueryFields.Contains(qf.MultiPrintQueryFieldID) Then
                        Dim aMultiQF As cQueryField = Me.QueryFields(qf.MultiPrintQueryFieldID)
                        If (aMultiQF IsNot Nothing) Then
                            aMultiQF.FieldValue = ElvaRo.Conversion.CStrFromObj(multiPrintSingleItems(qf.QueryFieldID).FieldByName(aMultiQF.ObjectFieldName))
                            lcmd.Parameters.Add(_DB.Param(aMultiQF.FieldName, ElvaRo.Conversion.StringToTypedObject(aMultiQF.FieldType, aMultiQF.FieldValue), aMultiQF.FieldDBType))
                        End If
                    ElseIf String.Compare(qf.FieldType, "multiprint", True) <> 0 AndAlso lsSQL.Contains("'@" & qf.FieldName & "'") Then
                        lsSQL = lsSQL.Replace("@" & qf.FieldName, qf.FieldValue.ToString.Replace("'", "''"))
                    ElseIf String.Compare(qf.FieldType, "multiprint", True) <> 0 AndAlso String.Compare(qf.FieldDefault, "ignore", True) <> 0 Then
                        lcmd.Parameters.Add(_DB.Param(qf.FieldName, ElvaRo.Conversion.StringToTypedObject(qf.FieldType, qf.FieldValue), qf.FieldDBType))
                    End If
                End If
            Next

            ' The text is assigned again because the substitutions above were made after the
            ' command was created.
            lcmd.CommandText = lsSQL

            Dim lds As System.Data.DataSet = _DB.GetDataSet(lcmd, False)
            lcmd.Dispose()

            Return lds

        Catch ex As Exception
            If lcmd IsNot Nothing Then lcmd.Dispose()
            Throw New QueryFailedException("Query " & Me.QueryKey & " (" & Me.ID & ") Failed. " & ex.Message, Me.QueryKey, Me.ID, Me.QueryText, ex)
        End Try
    End Function
    ''' <summary>
    ''' Binds fields exactly like RunQuery but returns the command without running it, so the caller
    ''' owns and must dispose it. It has no quoted-placeholder inlining branch, so those fields are
    ''' bound as parameters instead.
    ''' </summary>
    Public Function RunQuery_ReturnCommand(Optional ByVal multiPrintAllItems As SortedList(Of Integer, List(Of FENRIZABaseClassItem)) = Nothing, Optional ByVal multiPrintSingleItems As SortedList(Of Integer, FENRIZABaseClassItem) = Nothing) As DbCommand
        ' return a command so the tcats prevalidate check can run a count(*) query returning the tcats warnings for the whole tcats query.

        Dim lsSQL = GetQueryText()

        'Create the command object using the current default database.
        If lsSQL.Trim = "" Then
            Throw New InvalidQueryException("Blank SQL for query " & Me.QueryKey & " (ID:" & Me.QueryID & ")",
                                       Me.QueryKey, Me.ID, Me.QueryText, Nothing)
        End If
        Try

            Dim lcmd As DbCommand

            If lsSQL.StartsWith("~") Then
                lcmd = _DB.GetCommand(lsSQL.Replace("~", ""))
                lcmd.CommandType = CommandType.StoredProcedure
            Else
                lcmd = _DB.GetCommand(lsSQL)
            End If


            For Each qf As cQueryField In Me.QueryFields
                If ElvaRo.StringUtils.GetString(qf.FieldValue, "").ToString <> "*" And ElvaRo.StringUtils.GetString(qf.FieldValue, "").Trim <> String.Empty Then
                    If String.Compare(qf.FieldType, "signature", True) = 0 Then
                        lcmd.Parameters.Add(_DB.Param(qf.FieldName, ElvaRo.Conversion.StringToTypedObject("int32", qf.FieldValue), qf.FieldDBType))
                    ElseIf String.Compare(qf.FieldType, "multiprint", True) = 0 AndAlso qf.MultiPrintOption = eMultiPrintOptions.AllAsCommaDelimitedString AndAlso multiPrintAllItems IsNot Nothing AndAlso qf.MultiPrintQueryFieldID > 0 AndAlso Me.QueryFields.Contains(qf.MultiPrintQueryFieldID) Then
                        Dim lMultiReplace As cQueryReplace
                        If multiPrintAllItems.ContainsKey(qf.QueryFieldID) = False OrElse multiPrintAllItems.Item(qf.QueryFieldID).Count = 0 Then
                            lMultiReplace = New cQueryReplace("@" & Me.QueryFields.Item(qf.MultiPrintQueryFieldID).FieldName, "0", False)
                        Else
                            lMultiReplace = New cQueryReplace("@" & Me.QueryFields.Item(qf.MultiPrintQueryFieldID).FieldName, String.Join(",", multiPrintAllItems.Item(qf.QueryFieldID).Select(Function(x) x.ID.ToString).ToArray), False)
                        End If
                        Me.AddTextReplacement(lMultiReplace)
                        If lMultiReplace.IsValid = True Then lsSQL = lsSQL.Replace(lMultiReplace.VariableName, lMultiReplace.ReplacementText)
                    ElseIf String.Compare(qf.FieldType, "multiprint", True) = 0 AndAlso qf.MultiPrintOption = eMultiPrintOptions.SingleValuesInCurrentQuery AndAlso multiPrintSingleItems IsNot Nothing AndAlso multiPrintSingleItems.ContainsKey(qf.QueryFieldID) AndAlso multiPrintSingleItems(qf.QueryFieldID) IsNot Nothing AndAlso qf.MultiPrintQueryFieldID > 0 AndAlso Me.QueryFields.Contains(qf.MultiPrintQueryFieldID) Then
                        Dim aMultiQF As cQueryField = Me.QueryFields(qf.MultiPrintQueryFieldID)
                        If aMultiQF IsNot Nothing Then
                            aMultiQF.FieldValue = ElvaRo.Conversion.CStrFromObj(multiPrintSingleItems(qf.QueryFieldID).FieldByName(aMultiQF.ObjectFieldName))
                            lcmd.Parameters.Add(_DB.Param(aMultiQF.FieldName, ElvaRo.Conversion.StringToTypedObject(aMultiQF.FieldType, aMultiQF.FieldValue), aMultiQF.FieldDBType))
                        End If
                    ElseIf String.Compare(qf.FieldType, "multiprint", True) <> 0 AndAlso String.Compare(qf.FieldDefault, "ignore", True) <> 0 Then
                        lcmd.Parameters.Add(_DB.Param(qf.FieldName, ElvaRo.Conversion.StringToTypedObject(qf.FieldType, qf.FieldValue), qf.FieldDBType))
                    End If
                End If
            Next

            lcmd.CommandText = lsSQL

            Return lcmd

        Catch ex As Exception
            ' Unlike RunQuery, the command is not disposed here when binding fails.
            Throw New QueryFailedException("Query " & Me.QueryKey & " (" & Me.ID & ") Failed. " & ex.Message, Me.QueryKey, Me.ID, Me.QueryText, ex)
        End Try
    End Function
    ''' <summary>
    ''' Copies each incoming value onto the query field with the same name, then runs with no
    ''' multiprint lists. Incoming names with no matching query field are ignored.
    ''' </summary>
    Public Function RunQuery(ByVal pFields As ElvaRo.FieldsCollection) As System.Data.DataSet
        If Not pFields Is Nothing Then
            For Each lField As ElvaRo.clsField In pFields
                Dim lqf As cQueryField
                lqf = Me.QueryFields.GetQueryFieldByFieldName(lField.FieldName)
                If lqf IsNot Nothing Then
                    lqf.FieldValue = lField.FieldValue
                End If
            Next
        End If

        Return RunQuery()
    End Function
#End Region

#Region " GetText Methods "
    Public Function GetQueryText() As String
        Dim lsSQL As String = ""
        Dim lcurrentQueryFieldID As Integer = 0
        Try
            lsSQL = Me.QueryText
            For Each lQueryField As cQueryField In Me.QueryFields
                ' Kept outside the branches because the multiprint lookups below key on it.
                lcurrentQueryFieldID = lQueryField.QueryFieldID
                If (lQueryField.FieldType.ToLower <> "subreport") Then

                    ' A default is applied only when no value was set or the value is Nothing.
                    If lQueryField.FieldDefault <> String.Empty AndAlso (lQueryField.FieldValueSet = False OrElse lQueryField.FieldValue Is Nothing) Then
                        Dim lsFieldDefault As String = lQueryField.FieldDefault.ToLower
                        Select Case lsFieldDefault
                            Case "loggedinuserpartyid"
                                ' Loads only this field, by name, from the logged-in party.
                                LoadQueryFieldsFromItem(GlobalClass.LoggedInParty.ToBaseItem, lQueryField.FieldName, True)
                            Case Else

                        End Select
                    End If
                    Dim lForceSignatureLoad As Boolean
                    ' Signature fields never have their condition removed. For other fields, the
                    ' blank test runs when the field has no default, or when it has no multiprint
                    ' target and its option is not the comma-list one. AndAlso binds tighter than
                    ' OrElse in that test.
                    If String.Compare(lQueryField.FieldType, "signature", True) <> 0 Then
                        If String.IsNullOrEmpty(lQueryField.FieldDefault) OrElse QueryFields.HasMultiPrintQueryFieldID(lcurrentQueryFieldID) = False AndAlso QueryFields.MultiPrintOption(lcurrentQueryFieldID) <> eMultiPrintOptions.AllAsCommaDelimitedString Then
                            ' Blank here means the value is "*" or only whitespace.
                            lForceSignatureLoad = StringUtils.GetString(lQueryField.FieldValue, "").ToString = "*" OrElse StringUtils.GetString(lQueryField.FieldValue, "").Trim = String.Empty
                        Else
                            lForceSignatureLoad = False
                        End If
                    Else
                        lForceSignatureLoad = False
                    End If
                    If lForceSignatureLoad Then
                        ' A blank required field stops the whole query with a message built from
                        ' its question text.
                        If lQueryField.Required = True Then
                            Throw New ElvaRo.FieldRequiredException(
                                lQueryField.FieldQuestion & " is a required field and cannot be left blank.", lQueryField.FieldQuestion, Nothing)
                        Else
                            ' The search is in QueryText, not lsSQL, and only the first occurrence
                            ' is found. A placeholder at position 0 is left alone because of the >
                            ' 0 test.
                            Dim lFLocation As Integer = QueryText.IndexOf("@" & lQueryField.FieldName)
                            If lFLocation > 0 Then
                                '/* Try to find the beginning of this 'where' condition. The Left Part (LP)
                                'Criteria is:
                                'Look back for an equal sign.
                                'Then look back for 1 space. IF 2 spaces found, stop Last Part starts after first one and we are done looking.
                                Dim lbequalSignFound As Boolean = False
                                Dim lbSpaceFound As Boolean = False
                                Dim lbbeginningSpaceFound As Boolean = False
                                'Start looking for the Left Part after the Field Name Location
                                Dim llLP As Integer = lFLocation
                                ' Scans backwards from just before the placeholder. It waits for
                                ' "=", then a space, then a non-space (the column name), and stops
                                ' at the next space. In "a = 1 and lName = @lName" it stops at the
                                ' space before lName.
                                For llLP = llLP - 1 To 0 Step -1
                                    Dim lLetter As String = QueryText.Substring((llLP), 1)
                                    If lLetter = "=" Then
                                        lbequalSignFound = True
                                    ElseIf lbequalSignFound Then ' After the = sign looking for stuff...
                                        If lLetter = " " Then ' starting to look for 1 space.
                                            If lbSpaceFound = False Then
                                                lbSpaceFound = True
                                                If lbbeginningSpaceFound Then
                                                    ' Jumps out of the loop with llLP on the stopping
                                                    ' space. If the loop runs out instead, llLP ends at
                                                    ' -1 and the cut starts at the text's first
                                                    ' character.
                                                    GoTo storeLP
                                                End If
                                            Else ' add another space, done looking.
                                                If lbbeginningSpaceFound Then
                                                    GoTo storeLP
                                                End If
                                            End If
                                        Else ' starting to look for the beginning of the white space before the name
                                            If Not lbbeginningSpaceFound Then
                                                lbbeginningSpaceFound = True
                                            End If
                                        End If
                                    End If
                                Next
storeLP:
                                ' Takes from the character after llLP through the end of "@" plus
                                ' the field name. In the example above this gives "lName =
                                ' @lName", and the replacement leaves "a = 1 and 1=1".
                                Dim lsLP As String = QueryText.Substring(llLP + 1, lFLocation + lQueryField.FieldName.Length - llLP)
                                ' /* LP is now equal to '  and lName = @lName' We now have enout to find the 'Right part' or RP
                                lsSQL = lsSQL.Replace(lsLP, "1=1")
                            End If
                        End If
                    End If

                End If

                ' Applied after the blank check, so a "*" or empty value is wrapped too. "Smith"
                ' with Contains becomes "%Smith%", with EndsWith "%Smith", and with StartsWith
                ' "Smith%".
                If lQueryField.FieldValue IsNot Nothing Then
                    Select Case lQueryField.GetWildCardSearch
                        Case eWildCardSearch.Contains
                            lQueryField.FieldValue = "%" & lQueryField.FieldValue.ToString & "%"
                        Case eWildCardSearch.EndsWith
                            lQueryField.FieldValue = "%" & lQueryField.FieldValue.ToString
                        Case eWildCardSearch.StartsWith
                            lQueryField.FieldValue = lQueryField.FieldValue.ToString & "%"
                        Case eWildCardSearch.None
                    End Select
                End If

            Next
            Return lsSQL
        Catch ex As Exception
            Throw New ApplicationException("Error Parsing QueryText for QueryID" & Me.ID.ToString & ": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns the prepared text with values written in place of placeholders, for reading rather
    ''' than running. String and datetime values are quoted with quotes doubled, so O'Neil becomes
    ''' 'O''Neil', while other types such as 5 are inserted as is. Blank or "*" values leave their
    ''' placeholders.
    ''' </summary>
    Public Function GetQueryTextWithEvaluatedQueryFields() As String
        Dim lsSQL = ""
        Try
            lsSQL = GetQueryText()

            For Each lQueryField As cQueryField In Me.QueryFields
                'skip any StringUtils.GetString(lQueryField.FieldValue) value passed as *
                If StringUtils.GetString(lQueryField.FieldValue, "").ToString <> "*" And StringUtils.GetString(lQueryField.FieldValue, "").Trim <> String.Empty Then
                    'replace
                    Dim lFieldValueWrapper = ""
                    If lQueryField.FieldType.ToLower = "datetime" OrElse lQueryField.FieldType.ToLower = "string" Then
                        lFieldValueWrapper = "'"
                    End If
                    Dim FieldValueString As String = lQueryField.FieldValue.ToString.Trim
                    If lFieldValueWrapper.Length > 0 Then
                        FieldValueString = FieldValueString.Replace("'", "''")
                    End If
                    lsSQL = lsSQL.Replace("@" & lQueryField.FieldName, lFieldValueWrapper & FieldValueString & lFieldValueWrapper)

                End If
            Next
            Return lsSQL
        Catch ex As Exception
            Throw New ApplicationException("Error Getting Query Text for Evaluated Query field for QueryID" & Me.ID.ToString & ":" & ex.Message, ex)
        End Try
    End Function
#End Region

#Region " ClearQueryFieldValues, LoadQueryFieldsFromItem methods "
    ''' <summary>
    ''' Resets all values before a new run. When the field collection was never loaded it is left
    ''' unloaded. A subreport field's nested query, found by using the field name as its key, is
    ''' always cleared completely. Replacements and the auto docket are cleared too, and the method
    ''' always returns True.
    ''' </summary>
    Public Function ClearQueryFieldValues(Optional ByVal PreserveUserEnteredValues As Boolean = False) As Boolean
        _queryReplaces.Clear()
        If _FKT_QueryFields IsNot Nothing Then
            For Each lq As cQueryField In Me.QueryFields
                With lq
                    If lq.FieldType.ToLower = "subreport" Then
                        Dim lqsub = GlobalClass.Queries.GetQueryByKey(lq.FieldName)
                        If Not lqsub Is Nothing Then
                            lqsub.ClearQueryFieldValues()
                        End If
                    Else
                        ' With PreserveUserEnteredValues True, only fields filled from an object
                        ' (non-blank FieldObject) are cleared, so values typed by the user
                        ' survive.
                        If PreserveUserEnteredValues = False OrElse .FieldObject.Trim.Length > 0 Then

                            .FieldValue = Nothing
                            ' The database type goes back to AnsiString together with the value.
                            .FieldDBType = DbType.AnsiString
                            .FieldValueSet = False
                            .SourceObject = Nothing
                        End If
                    End If
                End With
            Next
        End If
        Me.QueryAutoDocket = Nothing
        Return True
    End Function
    ''' <summary>
    ''' Fills each field whose FieldObject names the runtime type of the item, reading the item's
    ''' property named by ObjectFieldName. With psFieldName, only that field is filled, and not when
    ''' its default is "ignore". Subreport fields recurse into the query keyed by their name,
    ''' passing the field name but not the signature flag.
    ''' </summary>
    Public Sub LoadQueryFieldsFromItem(ByRef pcBaseItem As FENRIZABaseClassItem, Optional ByVal psFieldName As String = "", Optional ByVal pbSignatureRequired As Boolean = True)
        Try
            For Each lq As cQueryField In Me.QueryFields
                If String.Compare(lq.FieldType, "Subreport", True) <> 0 Then
                    If String.Compare(lq.FieldObject, String.Empty) = 0 Then
                        Continue For
                    End If

                    ' The True argument makes an unresolvable type name throw. This happens before
                    ' the Nothing check on the item, so it fails even when no item is given.
                    Dim ltypeObject As Type = Type.GetType(lq.FieldObject, True)

                    If pcBaseItem IsNot Nothing Then
                        ' Compares full type names exactly, so an instance of a derived class does
                        ' not match its base type.
                        If pcBaseItem.GetType.FullName = ltypeObject.FullName Then
                            If TypeOf pcBaseItem Is cCaseParty Then
                                ' if field default is IGNORE then don't skip, else see if the object type is either the person we are looking for or skip it
                                If String.Compare(CType(pcBaseItem, cCaseParty).CasePartyType, lq.FieldDefault, True) <> 0 AndAlso String.Compare(lq.FieldDefault, "IGNORE", True) <> 0 Then
                                    Continue For
                                End If
                            End If
                            If String.Compare(psFieldName, String.Empty) <> 0 Then
                                If lq.FieldName = psFieldName AndAlso String.Compare(lq.FieldDefault, "ignore", True) <> 0 Then
                                    lq.FieldValue = pcBaseItem.FieldByName(lq.ObjectFieldName)
                                    lq.FieldValueSet = True
                                    lq.SourceObject = pcBaseItem
                                    lq.SignatureRequired = pbSignatureRequired
                                End If
                            Else
                                lq.FieldValue = pcBaseItem.FieldByName(lq.ObjectFieldName)
                                lq.FieldValueSet = True
                                lq.SourceObject = pcBaseItem
                                lq.SignatureRequired = pbSignatureRequired
                            End If
                        End If
                    End If
                Else
                    Dim lqsub = GlobalClass.Queries.GetQueryByKey(lq.FieldName)
                    If Not lqsub Is Nothing Then
                        If psFieldName <> "" Then
                            lqsub.LoadQueryFieldsFromItem(pcBaseItem, psFieldName)
                        Else
                            lqsub.LoadQueryFieldsFromItem(pcBaseItem)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Throw New ApplicationException("Could Not Load QueryField from Item """ & ElvaRo.Conversion.GetObjectName(pcBaseItem) & """ on QueryID " & Me.ID.ToString & " using Field " & StringUtils.GetString(psFieldName, "") & ": " & ex.Message, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Fills only the field whose ID matches, from the item's property named by ObjectFieldName.
    ''' Exit Sub stops at the first match, so subreport fields listed after it are never visited,
    ''' while those listed before it recurse with the same ID.
    ''' </summary>
    Public Sub LoadQueryFieldsFromItem(ByRef pcBaseItem As FENRIZABaseClassItem, ByVal pqfID As Integer)
        Try
            For Each lq As cQueryField In Me.QueryFields
                If String.Compare(lq.FieldType, "Subreport", True) <> 0 Then
                    If lq.ID = pqfID AndAlso pcBaseItem IsNot Nothing Then
                        lq.FieldValue = pcBaseItem.FieldByName(lq.ObjectFieldName)
                        lq.FieldValueSet = True
                        lq.SourceObject = pcBaseItem

                        Exit Sub
                    End If
                Else
                    Dim lqsub = GlobalClass.Queries.GetQueryByKey(lq.FieldName)
                    If Not lqsub Is Nothing Then
                        lqsub.LoadQueryFieldsFromItem(pcBaseItem, pqfID)
                    End If
                End If
            Next
        Catch ex As Exception
            Throw New ApplicationException("Could Not Load QueryField from Item """ & ElvaRo.Conversion.GetObjectName(pcBaseItem) & """ on QueryID " & Me.ID.ToString & ": " & ex.Message, ex)
        End Try
    End Sub
#End Region

#Region " IsIRightsSupport "
    ''' <summary>
    ''' Each rights check passes GetRightName to the current database user's rights.
    ''' </summary>
    Public Function CanAccess() As Boolean Implements ElvaRo.IRightsSupport.CanAccess
        Return _DB.CurrentUser.Rights.CanAccess(Me.GetRightName)
    End Function
    Public Function CanUpdate() As Boolean Implements ElvaRo.IRightsSupport.CanUpdate
        Return _DB.CurrentUser.Rights.CanUpdate(Me.GetRightName)
    End Function
    Public Function CanAdd() As Boolean Implements ElvaRo.IRightsSupport.CanAdd
        Return _DB.CurrentUser.Rights.CanAdd(Me.GetRightName)
    End Function
    Public Function CanDelete() As Boolean Implements ElvaRo.IRightsSupport.CanDelete
        Return _DB.CurrentUser.Rights.CanDelete(Me.GetRightName)
    End Function
    Public Function GetRightPermission() As ElvaRo.FENRIZARight.PermissionEnum Implements ElvaRo.IRightsSupport.GetRightPermission
        Return _DB.CurrentUser.Rights.Permission(Me.GetRightName)
    End Function
    Public Function GetRightName() As String Implements ElvaRo.IRightsSupport.GetRightName
        Return Me.AccessRightName
    End Function
#End Region

    ''' <summary>
    ''' The reverse of QueryFieldValues: each "id|value" entry sets the field with that QueryFieldID
    ''' to the value as a string, so "12|Smith" sets field 12 to "Smith". Only the text between the
    ''' first and second "|" is used. A matching entry must contain a "|".
    ''' </summary>
    Public Sub LoadQueryFieldValues(ByVal pValuePairs() As String)
        If pValuePairs Is Nothing Then Exit Sub
        Dim lsplitStrings() As String = Nothing
        For Each lValuePair As String In pValuePairs
            lsplitStrings = Split(lValuePair, "|")
            For Each lq As cQueryField In Me.QueryFields
                If lq.QueryFieldID = ElvaRo.Conversion.CIntFromObj(lsplitStrings(0)) Then
                    lq.FieldValue = lsplitStrings(1)
                    Exit For
                End If
            Next
        Next
        ' Only the array from the last entry is still referenced here.
        If lsplitStrings IsNot Nothing Then
            Array.Clear(lsplitStrings, 0, lsplitStrings.Length)
            Array.Resize(lsplitStrings, 0)
            lsplitStrings = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Writes each field as "QueryFieldID|value" in collection order, so field 12 holding Smith
    ''' gives "12|Smith". LoadQueryFieldValues reads this format back.
    ''' </summary>
    Public Function QueryFieldValues() As String()
        Dim lreturnValues As New List(Of String)
        Dim lreturnValue As String = String.Empty
        For Each lq As cQueryField In Me.QueryFields
            lreturnValue = String.Format("{0}|{1}", lq.QueryFieldID, ElvaRo.Conversion.StringFromObject(lq.FieldValue))
            lreturnValues.Add(lreturnValue)
        Next
        Return lreturnValues.ToArray
    End Function
    ''' <summary>
    ''' Matches by name after ToLower on both sides and returns the first hit, or Nothing.
    ''' </summary>
    Public Function GetQueryField(ByVal psFieldName As String) As cQueryField
        For Each lq As cQueryField In Me.QueryFields
            If lq.FieldName.ToLower = psFieldName.ToLower Then
                Return lq
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' True when any non-subreport field has a blank FieldObject, meaning its value must come from
    ''' the user rather than from an item.
    ''' </summary>
    Public Function RequireUserInput() As Boolean
        For Each lq As cQueryField In Me.QueryFields
            If lq.FieldObject = String.Empty AndAlso lq.FieldType.ToLower <> "subreport" Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Counts those user-supplied fields whose value is still Nothing. An empty string counts as
    ''' set.
    ''' </summary>
    Public Function NumberFieldValuesNotSet() As Integer
        Dim lcount As Integer = 0
        For Each lq As cQueryField In Me.QueryFields
            If lq.FieldObject = String.Empty AndAlso lq.FieldType.ToLower <> "subreport" AndAlso lq.FieldValue Is Nothing Then
                lcount += 1
            End If
        Next
        Return lcount
    End Function
    ''' <summary>
    ''' Unlike the two methods above, subreport fields with a blank FieldObject are counted here
    ''' too.
    ''' </summary>
    Public Function UserInputQueryFieldCount() As Integer
        Dim lcount As Integer = 0
        For Each lq As cQueryField In Me.QueryFields
            If lq.FieldObject = String.Empty Then
                lcount = lcount + 1
            End If
        Next
        Return lcount
    End Function

    ''' <summary>
    ''' Expands each row into one row per line of its TCATSErrors text, split on line feed. Each
    ''' line is read as "message~location". For "Bad date~Field 3" + CR + LF + "Missing name" it
    ''' yields two rows: "Bad date" with location "Field 3", then "Missing name" with an empty
    ''' location. The input needs a TCATSErrors column and no ErrorLocation column, and it is
    ''' disposed.
    ''' </summary>
    Public Shared Function GetTCATSPreValidateDataTable(ByVal pDT As DataTable) As DataTable
        ' convert the tcats errorlocation in the errormessage to a new column.
        Dim ldtReport As New DataTable()
        For Each dc As DataColumn In pDT.Columns
            ldtReport.Columns.Add(dc.ColumnName, dc.DataType)
        Next
        ldtReport.Columns.Add("ErrorLocation", GetType(String))

        Dim larray() As String = Nothing
        Dim lmsg() As String = Nothing
        Dim lr As DataRow = Nothing

        For Each dr As DataRow In pDT.Rows
            larray = dr("TCATSErrors").ToString.Split(Chr(10))
            For Each tcatsError As String In larray
                lmsg = tcatsError.Split("~")
                ' Rows.Add() appends the row at once, and its cells are then filled column by
                ' column.
                lr = ldtReport.Rows.Add()
                For i As Integer = 0 To pDT.Columns.Count - 1
                    Select Case pDT.Columns(i).ColumnName
                        Case Is = "TCATSErrors"
                            lr.Item("TCATSErrors") = lmsg(0)
                            If lmsg.Length > 1 Then
                                ' Carriage returns left by CR LF line ends are stripped from the
                                ' location.
                                lr.Item("ErrorLocation") = lmsg(1).Replace(Chr(13), "").Replace(Chr(10), "")
                            Else
                                lr.Item("ErrorLocation") = String.Empty
                            End If
                        Case Else
                            lr.Item(pDT.Columns(i).ColumnName) = dr(pDT.Columns(i).ColumnName)
                    End Select
                Next
            Next
        Next
        If larray IsNot Nothing Then
            Array.Clear(larray, 0, larray.Length)
            Array.Resize(larray, 0)
            larray = Nothing
        End If
        If lmsg IsNot Nothing Then
            Array.Clear(lmsg, 0, lmsg.Length)
            Array.Resize(lmsg, 0)
            lmsg = Nothing
        End If
        ' The caller's table is disposed here, so it must not be used after this call.
        pDT.Dispose()
        Return ldtReport
    End Function
    ''' <summary>
    ''' Same expansion as GetTCATSPreValidateDataTable, applied to the OBTSErrors column. The input
    ''' needs that column and no ErrorLocation column, and it is disposed before the new table is
    ''' returned.
    ''' </summary>
    Public Shared Function GetOBTSErrorsDataTable(ByVal pDT As DataTable) As DataTable
        ' convert the OBTS errorlocation in the errormessage to a new column.
        Dim ldtReport As New DataTable()
        For Each dc As DataColumn In pDT.Columns
            ldtReport.Columns.Add(dc.ColumnName, dc.DataType)
        Next
        ldtReport.Columns.Add("ErrorLocation", GetType(String))

        Dim larray() As String = Nothing
        Dim lmsg() As String = Nothing
        Dim lr As DataRow = Nothing

        For Each dr As DataRow In pDT.Rows
            larray = dr("OBTSErrors").ToString.Split(Chr(10))
            For Each OBTSError As String In larray
                lmsg = OBTSError.Split("~")
                lr = ldtReport.Rows.Add()
                For i As Integer = 0 To pDT.Columns.Count - 1
                    Select Case pDT.Columns(i).ColumnName
                        Case Is = "OBTSErrors"
                            lr.Item("OBTSErrors") = lmsg(0)
                            If lmsg.Length > 1 Then
                                lr.Item("ErrorLocation") = lmsg(1).Replace(Chr(13), "").Replace(Chr(10), "")
                            Else
                                lr.Item("ErrorLocation") = String.Empty
                            End If
                        Case Else
                            lr.Item(pDT.Columns(i).ColumnName) = dr(pDT.Columns(i).ColumnName)
                    End Select
                Next
            Next
        Next
        If larray IsNot Nothing Then
            Array.Clear(larray, 0, larray.Length)
            Array.Resize(larray, 0)
            larray = Nothing
        End If
        If lmsg IsNot Nothing Then
            Array.Clear(lmsg, 0, lmsg.Length)
            Array.Resize(lmsg, 0)
            lmsg = Nothing
        End If
        pDT.Dispose()
        Return ldtReport
    End Function

    ''' <summary>
    ''' A query with no court-type links is enabled for every court type. Otherwise the given type
    ''' must appear among its links.
    ''' </summary>
    Public Function CourtTypeEnabled(ByVal pCourtTypeID As Integer) As Boolean
        If CourtTypeQueries.Count() = 0 Then
            Return True
        Else
            For Each lctq As cCourtTypeQuery In CourtTypeQueries
                If lctq.CourtTypeID = pCourtTypeID Then
                    Return True
                End If
            Next
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the base text with each valid replacement applied in the order added. The setter
    ''' stores raw text, so replacements are never written back to the base value.
    ''' </summary>
    Public Overloads Overrides Property QueryText() As String
        Get
            Dim s As String = MyBase.QueryText
            'Modify QueryText with any special Evaluating QueryFields,
            Dim lqf As FENRIZA.Court.Business.cQueryField = Nothing
            Dim lqfDateApplied As FENRIZA.Court.Business.cQueryField = Nothing

            If _queryReplaces.Count > 0 Then
                For Each qr As cQueryReplace In _queryReplaces
                    If qr.IsValid = True Then
                        s = s.Replace(qr.VariableName, qr.ReplacementText)
                    End If
                Next

            End If

            Return s
        End Get
        Set(value As String)
            MyBase.QueryText = value
        End Set
    End Property
    Public Property QueryTextWithDasboardDefaults() As String
        Get
            Dim s As String = MyBase.QueryText

            If _queryReplaces.Count > 0 Then
                For Each qr As cQueryReplace In _queryReplaces
                    If qr.IsValid = True Then
                        s = s.Replace(qr.VariableName, qr.ReplacementText)
                    End If
                Next
            End If

            For Each lqf As cQueryField In Me.QueryFields
                If lqf.Required OrElse lqf.DashboardDefault.Length > 0 Then
                    s = s.Replace("@" & lqf.FieldName, lqf.DashboardDefault)
                Else
                    s = s.Replace("@" & lqf.FieldName, "")
                End If
            Next

            Return s
        End Get
        Set(value As String)
            MyBase.QueryText = value
        End Set
    End Property

    ''' <summary>
    ''' Values match the integer stored in DisplayType.
    ''' </summary>
    Public Enum enumDisplayType As Integer
        Modal = 0
        MDI = 1
        None = 2
    End Enum

    Public Enum enumFinalizeType As Integer
        AutoDocketAndPrint = 0
        AutodocketOnly = 1
        PrintOnly = 2
        None = 3
    End Enum

    ''' <summary>
    ''' Parses the stored integer's text, so DisplayType 1 gives MDI. Enum.Parse also accepts
    ''' numbers with no named member without an error.
    ''' </summary>
    Public Property eDisplayType As enumDisplayType
        Get
            Return [Enum].Parse(GetType(enumDisplayType), Me.DisplayType.ToString)
        End Get
        Set(ByVal value As enumDisplayType)
            Me.DisplayType = ElvaRo.Conversion.CIntFromObj(value)
        End Set
    End Property
    ''' <summary>
    ''' Parses the stored FinalizeType integer the same way, so 2 gives PrintOnly.
    ''' </summary>
    Public Property eFinalizeType As enumFinalizeType
        Get
            Return [Enum].Parse(GetType(enumFinalizeType), Me.FinalizeType.ToString)
        End Get
        Set(ByVal value As enumFinalizeType)
            Me.FinalizeType = ElvaRo.Conversion.CIntFromObj(value)
        End Set
    End Property

End Class
