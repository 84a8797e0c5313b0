Imports BMDLInterface.BMModels.BMEnums

''' <summary>
''' Pairs a query text variable name with the text that replaces it; IsValid decides whether the
''' pair may be used.
''' </summary>
Public Class cQueryReplace
    Private _variableName As String
    Private _replacementText As String
    ''' <summary>
    ''' Lets IsValid accept an empty replacement text, so a variable can be replaced with nothing
    ''' only when the caller passes True for it.
    ''' </summary>
    Private Property ZeroLengthAllowed As Boolean = False

    Public Sub New(pvariableName As String, preplacementText As String, Optional pzerolengthallowed As Boolean = False)
        _variableName = pvariableName
        _replacementText = preplacementText
        ZeroLengthAllowed = pzerolengthallowed
    End Sub

    Public ReadOnly Property VariableName As String
        Get
            Return _variableName
        End Get
    End Property

    Public ReadOnly Property ReplacementText As String
        Get
            Return _replacementText
        End Get
    End Property

    Public ReadOnly Property IsValid As Boolean
        Get
            ' Both strings must be non-empty unless ZeroLengthAllowed is set; for example
            ' ("@Name", "") is invalid by default but valid when constructed with
            ' pzerolengthallowed = True.
            Return VariableName.Length > 0 AndAlso (ReplacementText.Length > 0 OrElse ZeroLengthAllowed)
        End Get
    End Property
End Class

''' <summary>
''' Collection of cQueryField items with lookups by name, ID, object type and default, and loading
''' of field values from saved query entries, including entries that belong to subreport queries.
''' </summary>
Public Class cQueryFields
    Inherits cBaseQueryFields

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Marking the attribute with True makes any call to this constructor a compile error, so
    ''' instances must be built with the database and global objects.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
    End Sub

    Public ReadOnly Property FieldsAreSet As Boolean
        Get
            ' Starts True, so an empty collection counts as fully set; any single unset field
            ' turns it False, but the loop still visits every field.
            Dim retval As Boolean = True
            Dim qSub As cQuery = Nothing
            For Each qf As cQueryField In Me
                ' Non-subreport fields report their own state; a subreport field instead defers to
                ' the subquery keyed by its FieldName, so the check recurses through nested
                ' subreports.
                If String.Compare(qf.FieldType, "SubReport", True) <> 0 Then
                    If Not qf.FieldValueSet Then retval = False
                Else
                    qSub = GlobalClass.Queries.GetQueryByKey(qf.FieldName)
                    ' A subreport whose query cannot be found is ignored and does not make the
                    ' result False.
                    If qSub IsNot Nothing Then
                        If Not qSub.QueryFields.FieldsAreSet Then retval = False
                    End If
                End If
            Next
            Return retval
        End Get
    End Property

    ''' <summary>
    ''' Default indexer, so fields("Name") works; the name match is case-insensitive, and unlike
    ''' GetQueryFieldByFieldName it returns Nothing without logging.
    ''' </summary>
    Default Public ReadOnly Property GetByFieldName(fieldName As String) As cQueryField
        Get
            For Each qf As cQueryField In Me
                If qf.FieldName.ToLower = fieldName.ToLower Then Return qf
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Returns the option of the first field whose MultiPrintQueryFieldID equals qfID, or -1 when
    ''' none matches.
    ''' </summary>
    Public ReadOnly Property MultiPrintOption(qfID As Integer) As Single
        Get
            Dim retval As Single = -1
            Dim qf As cQueryField = Nothing
            For i As Integer = 0 To Me.Count - 1
                qf = Me.ElementAt(i)
                ' The > 0 test means qfID 0 never matches, even when fields carry 0 as their
                ' multiprint ID.
                If qf.MultiPrintQueryFieldID > 0 AndAlso qf.MultiPrintQueryFieldID = qfID Then
                    retval = qf.MultiPrintOption
                    Exit For
                End If
            Next
            qf = Nothing
            Return retval
        End Get
    End Property

    ''' <summary>
    ''' Uses the same match rule as MultiPrintOption but only reports whether a match exists.
    ''' </summary>
    Public ReadOnly Property HasMultiPrintQueryFieldID(qfID As Integer) As Boolean
        Get
            Dim retval As Boolean = False
            Dim qf As cQueryField = Nothing
            For i As Integer = 0 To Me.Count - 1
                qf = Me.ElementAt(i)
                If qf.MultiPrintQueryFieldID > 0 AndAlso qf.MultiPrintQueryFieldID = qfID Then
                    retval = True
                    Exit For
                End If
            Next
            qf = Nothing
            Return retval
        End Get
    End Property

    ''' <summary>
    ''' Counts the fields that are real parameters; with three fields of which one is SubReport, the
    ''' result is 2.
    ''' </summary>
    Public Function ParameterCount() As Integer
        Dim iCount As Integer = 0
        For Each qf As cQueryField In Me
            If qf.FieldType.ToLower <> "subreport" Then
                iCount += 1
            End If
        Next
        Return iCount
    End Function

    Public Function GetQueryFieldByFieldName(psFieldName As String) As cQueryField
        Dim qf As cQueryField = Nothing
        For Each qf In Me
            ' Ordinal case-insensitive match; the first match wins.
            If String.Compare(qf.FieldName, psFieldName, StringComparison.OrdinalIgnoreCase) = 0 Then Return qf
        Next
        ' A miss is logged as a warning naming the owning query, but only when the collection has
        ' a parent item.
        If ParentItem IsNot Nothing Then
            GlobalClass.LogMessage("Field Name " & psFieldName & " not found in QueryFields from Query ID " & ParentItem.ID.ToString(), Nothing, TraceEventType.Warning, False)
        End If
        Return Nothing
    End Function

    ''' <summary>Attempts to match the object type against the field object.  Special handling for fieldtype of cCaseParty.</summary>
    Public Function GetQueryFieldIDByFieldObject(pBaseItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem) As Integer
        ' Fields are matched on the short runtime type name of the item; the first match is
        ' returned and 0 means no match.
        For Each qf As cQueryField In Me
            If qf.FieldObject = pBaseItem.GetType.Name Then
                ' Case parties also require FieldDefault to equal the party's CasePartyType, so
                ' several case party fields that differ by party type can be told apart.
                If TypeOf pBaseItem Is cCaseParty Then
                    If qf.FieldDefault = DirectCast(pBaseItem, cCaseParty).CasePartyType Then
                        Return qf.QueryFieldID
                    End If
                Else
                    Return qf.QueryFieldID
                End If
            End If
        Next
        Return 0
    End Function

    Public Function GetQueryFieldByFieldObjectType(pType As Type) As cQueryField
        For Each qf As cQueryField In Me
            ' Blank FieldObject values are skipped; otherwise a field matches on the short type
            ' name or, when Type.GetType can resolve FieldObject, on the full type name.
            If qf.FieldObject.Trim.Length > 0 AndAlso (pType.Name = qf.FieldObject OrElse (Type.GetType(qf.FieldObject) IsNot Nothing AndAlso pType.FullName = Type.GetType(qf.FieldObject).FullName)) Then Return qf
        Next
        Return Nothing
    End Function

    Public Function GetQueryFieldByFieldDefault(pString As String) As cQueryField
        For Each qf As cQueryField In Me
            ' Case-insensitive comparison; the first field whose default matches is returned.
            If String.Compare(qf.FieldDefault, pString, True) = 0 Then Return qf
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Checks that each saved entry maps to a field in this collection or in the query of one of
    ''' its subreports; the first entry that maps to none sets the header's mismatch flag and stops
    ''' the scan.
    ''' </summary>
    Public Function QuerySavesAreCompatibleWithQueryFields(pQSH As cQuerySaveHeader) As Boolean
        Dim qfield As cQueryField = Nothing
        Dim qSub As cQuery = Nothing
        For Each qs As cQuerySave In pQSH.QuerySaves
            qfield = GetByQueryFieldID(qs.QueryFieldID)
            ' Fields that are not found locally are looked up in each subreport's query, and the
            ' search stops at the first hit.
            If qfield Is Nothing Then
                For Each qf As cQueryField In Me
                    If String.Compare(qf.FieldType, "subreport", True) = 0 Then
                        qSub = GlobalClass.Queries.GetQueryByKey(qf.FieldName)
                        If qSub IsNot Nothing Then qfield = qSub.QueryFields.GetByQueryFieldID(qs.QueryFieldID)
                        If qfield IsNot Nothing Then Exit For
                    End If
                Next
            End If
            If qfield Is Nothing Then
                pQSH.QuerySaves_QueryFields_Mismatch = True
                Exit For
            End If
        Next
        ' The result reads the header flag, which is set here but never cleared, so a header
        ' already marked as mismatched stays incompatible.
        Return Not pQSH.QuerySaves_QueryFields_Mismatch
    End Function

    Public Sub LoadQueryFieldsFromQuerySaves(pQSaves As cQuerySaves)
        ' Nothing is loaded unless every saved entry maps to a field.
        If QuerySavesAreCompatibleWithQueryFields(pQSaves.ParentQuerySaveHeader) = False Then Return
        Dim pCase As cCase = Nothing
        ' The owning case is needed only to resolve multiprint source objects; each link in the
        ' chain is checked so that a missing parent leaves pCase as Nothing.
        If pQSaves.ParentQuerySaveHeader IsNot Nothing Then
            If pQSaves.ParentQuerySaveHeader.ParentQuerySaveHeaders IsNot Nothing Then
                If pQSaves.ParentQuerySaveHeader.ParentQuerySaveHeaders.ParentCase IsNot Nothing Then
                    pCase = pQSaves.ParentQuerySaveHeader.ParentQuerySaveHeaders.ParentCase
                End If
            End If
        End If
        Dim qf As cQueryField = Nothing
        Dim qSub As cQuery = Nothing
        For Each qs As cQuerySave In pQSaves
            ' Resolves the field the same way as the compatibility check, first locally and then
            ' through subreport queries.
            qf = GetByQueryFieldID(qs.QueryFieldID)
            If qf Is Nothing Then
                For Each qfCheck As cQueryField In Me
                    If String.Compare(qfCheck.FieldType, "subreport", True) = 0 Then
                        qSub = GlobalClass.Queries.GetQueryByKey(qfCheck.FieldName)
                        If qSub IsNot Nothing Then qf = qSub.QueryFields.GetByQueryFieldID(qs.QueryFieldID)
                        If qf IsNot Nothing Then Exit For
                    End If
                Next
            End If
            If qf IsNot Nothing Then
                ' When another field here names this field as its multiprint target, the saved
                ' value is pushed into the query text as a replacement instead of being stored as
                ' a typed value.
                Dim qfOption As cQueryField = GetByMultiPrintQueryFieldID(qf.ID)
                If qfOption IsNot Nothing Then
                    ' Pipe-separated values become a comma list with each item wrapped in the type
                    ' delimiter and embedded delimiters doubled; for a string field,
                    ' "O'Neil|Smith" becomes 'O''Neil','Smith', and for an int32 field "1|2"
                    ' becomes 1,2.
                    If qs.EnteredValue.Trim.Contains("|") Then
                        Dim delimiter As String = GetDelimiter(qf.FieldType)
                        Dim paramlist As New System.Text.StringBuilder
                        Dim parms As String() = Split(qs.EnteredValue.Trim, "|")
                        For Each parm As String In parms
                            paramlist.AppendFormat("{0}{1}{2}{3}", If(paramlist.Length > 0, ",", ""), delimiter, If(delimiter.Length > 0, parm.Replace(delimiter, delimiter & delimiter), parm), delimiter)
                        Next
                        ' The variable replaced in the query text is "@" plus FieldName; the field
                        ' is marked set even when there is no parent query to receive the
                        ' replacement.
                        If ParentQuery IsNot Nothing Then ParentQuery.AddTextReplacement(New cQueryReplace("@" & qf.FieldName, paramlist.ToString))
                        qf.FieldValueSet = True
                    Else
                        If ParentQuery IsNot Nothing Then ParentQuery.AddTextReplacement(New cQueryReplace("@" & qf.FieldName, qs.EnteredValue))
                        qf.FieldValueSet = True
                    End If
                Else
                    ' Otherwise the value is stored on the field: a signature keeps the saved
                    ' SourceTableID, and a datetime with empty text is stored as an empty string
                    ' instead of being converted.
                    Select Case qf.FieldType.ToLower
                        Case "signature" : qf.FieldValue = qs.SourceTableID
                        Case "multiprint"
                            ' The source object is resolved from the case only when the option is
                            ' 1, a case is known and the saved table ID is positive.
                            If qf.MultiPrintOption = 1 AndAlso pCase IsNot Nothing AndAlso qs.SourceTableID > 0 Then
                                qf.SourceObject = pCase.GetChild(Type.GetType(qf.FieldObject), qs.SourceTableID, True)
                            End If
                        Case "datetime"
                            If qs.EnteredValue.Length = 0 Then
                                qf.FieldValue = String.Empty
                            Else
                                qf.FieldValue = ElvaRo.Conversion.CDateFromObj(qs.EnteredValue)
                            End If
                        Case Else : qf.FieldValue = qs.EnteredValue
                    End Select
                    ' The field is marked set even when a multiprint field ended up with no source
                    ' object.
                    qf.FieldValueSet = True
                End If
            End If
        Next
        qf = Nothing
        qSub = Nothing
    End Sub

    ''' <summary>
    ''' Returns the quote character used around string and date values in query text, and an empty
    ''' string for numeric, boolean and unrecognised types; the type match is case-insensitive.
    ''' </summary>
    Public Function GetDelimiter(type As String) As String
        Dim retval As String = String.Empty
        Select Case type.ToLower
            Case "", "boolean", "currency", "int32", "int", "multiprint", "signature" : retval = ""
            Case "string", "datetime", "date" : retval = "'"
            Case Else : retval = ""
        End Select
        Return retval
    End Function

    ''' <summary>
    ''' Requires FieldObject to resolve through Type.GetType to exactly pType; unlike
    ''' GetQueryFieldByFieldObjectType, the short type name alone never matches.
    ''' </summary>
    Public Function ContainsQueryFieldOfFieldObjectType(pType As Type) As Boolean
        For Each qf As cQueryField In Me
            If qf.FieldObject.Length > 0 Then
                Dim t1 As Type = Type.GetType(qf.FieldObject)
                If t1 Is pType Then
                    t1 = Nothing : Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Linear search on QueryFieldID; the first match wins.
    ''' </summary>
    Public Function GetQueryFieldByQueryFieldID(pID As Integer) As cQueryField
        For Each qf As cQueryField In Me
            If qf.QueryFieldID = pID Then Return qf
        Next
        Return Nothing
    End Function

    Public Function GetByMultiPrintQueryFieldID(pID As Integer) As cQueryField
        ' Unlike MultiPrintOption, there is no > 0 guard, so pID 0 returns the first field whose
        ' multiprint ID is 0.
        Return Me.Where(Function(x As cQueryField) x.MultiPrintQueryFieldID = pID).FirstOrDefault
    End Function

    ''' <summary>
    ''' Returns the first field flagged as the auto-docket source, or Nothing.
    ''' </summary>
    Public Function GetByAutoDocketSource() As cQueryField
        For Each qf As cQueryField In Me
            If qf.AutoDocketSource = True Then Return qf
        Next
        Return Nothing
    End Function

End Class

Public Class cQueryField
    Inherits cBaseQueryField

    ''' <summary>
    ''' Starts as AnsiString, but the FieldDBType getter replaces it on every read.
    ''' </summary>
    Private _FieldDBType As DbType = DbType.AnsiString
    Private _bFieldDBTypeSet As Boolean = False
    Private _FieldValue As Object, _FieldValueSet As Boolean = False, _SourceObject As FENRIZA.SharedRemoting.FENRIZABaseClassItem = Nothing
    ''' <summary>
    ''' Defaults to True until a caller sets it.
    ''' </summary>
    Private _SignatureRequired As Boolean = True

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
    End Sub

    Public Property SignatureRequired As Boolean
        Get
            Return _SignatureRequired
        End Get
        Set(value As Boolean)
            _SignatureRequired = value
        End Set
    End Property

    Public Property SourceObject As FENRIZA.SharedRemoting.FENRIZABaseClassItem
        Get
            Return _SourceObject
        End Get
        Set(value As FENRIZA.SharedRemoting.FENRIZABaseClassItem)
            _SourceObject = value
        End Set
    End Property

    Public Property FieldDBType() As System.Data.DbType
        Get
            ' The type is derived from FieldType on each read, and signature fields map to the
            ' integer type because they hold a table ID.
            If String.Compare(FieldType, "signature", True) <> 0 Then
                _FieldDBType = ElvaRo.Conversion.ConvertStringToDBType(FieldType)
            Else
                _FieldDBType = ElvaRo.Conversion.ConvertStringToDBType(GetType(Integer).Name)
            End If
            _bFieldDBTypeSet = True
            Return _FieldDBType
        End Get
        Set(ByVal Value As System.Data.DbType)
            _bFieldDBTypeSet = True
            If _FieldDBType <> Value Then
                _FieldDBType = Value
            End If
        End Set
    End Property

    Public Property FieldValue() As Object
        Get
            Return _FieldValue
        End Get
        Set(ByVal Value As Object)
            ' The IsNot test compares references, so assigning the same object again changes
            ' nothing and does not mark the field as set.
            If _FieldValue IsNot Value Then
                ' Conversion through FieldType happens only when the current value is already a
                ' String on a non-signature field; the first assignment, made while the value is
                ' Nothing, is stored unconverted.
                If TypeOf _FieldValue Is String AndAlso FieldType.Trim.ToLower <> "signature" Then
                    _FieldValue = ElvaRo.Conversion.StringToTypedObject(FieldType, Value)
                Else
                    _FieldValue = Value
                End If
                _FieldValueSet = True
            End If
        End Set
    End Property

    Public ReadOnly Property GetWildCardSearch As eWildCardSearch
        Get
            ' Exposes the base class's wildcard setting as the enum type.
            Return CType(_WildCardSearch, eWildCardSearch)
        End Get
    End Property

    Public ReadOnly Property FieldSystemType As System.Type
        Get
            Dim ftype As System.Type = GetType(String)
            ' The match ignores case and strips any "system." prefix, so "System.Int64" maps to
            ' Long; an unrecognised name falls through and stays String.
            Select Case FieldType.ToLower.Replace("system.", "").Trim
                Case "string" : ftype = GetType(String)
                Case "int32", "integer", "int", "signature" : ftype = GetType(Integer)
                Case "date", "datetime", "time" : ftype = GetType(DateTime)
                Case "boolean", "bool", "bit", "flag", "switch" : ftype = GetType(Boolean)
                Case "int64", "long" : ftype = GetType(Long)
                Case "double", "dbl" : ftype = GetType(Double)
                Case "decimal", "money" : ftype = GetType(Decimal)
                Case "int16", "short" : ftype = GetType(Short)
                Case "byte" : ftype = GetType(Byte)
                Case Else
            End Select
            Return ftype
        End Get
    End Property

    Public Property FieldValueSet As Boolean
        Get
            ' Fields that are not required always report as set, so FieldsAreSet only waits on
            ' required ones.
            If Required Then
                Return _FieldValueSet
            Else
                Return True
            End If
        End Get
        Set(value As Boolean)
            _FieldValueSet = value
        End Set
    End Property

    Public Shared Function QueryIDFromQueryFieldID(pqueryFieldID As Integer) As Integer
        ' IDs of zero or less return 0 without touching the database; ISNULL makes a null QueryID
        ' come back as 0.
        If pqueryFieldID > 0 Then
            Dim s As String = String.Format("SELECT ISNULL(QueryID,0) FROM tblQueryField WHERE QueryFieldID = {0}", pqueryFieldID)
            Return ElvaRo.Conversion.CIntFromObj(CourtDataLayer.DataBaseShared.ExecuteScalar(s))
        End If
        Return 0
    End Function

End Class
