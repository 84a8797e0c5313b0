''' <summary>
''' Finds template field definitions and interprets their settings. The collection locates an object
''' by table and field name, given either as two strings or as one "Table.Field" tag, and compares
''' case-insensitively after trimming. Each object resolves its field default through the global
''' class and derives a .NET type from that default. It also parses its Restriction text into a
''' cached dictionary, which the min and max date properties read; relative words such as "today"
''' are resolved against the database clock.
''' </summary>
Public Class cTemplateObjects
    Inherits cBaseTemplateObjects
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Returns the first match in collection order, or Nothing when there is none. Both sides are
    ''' trimmed and compared ignoring case, so "tblCase " matches "TBLCASE".
    ''' </summary>
    Public Overloads Function GetByTableNameFieldName(ByVal pfieldTableName As String, ByVal pfieldName As String) As cTemplateObject
        For Each tmpObj As cTemplateObject In Me
            If String.Compare(tmpObj.FieldTableName.Trim, pfieldTableName.Trim, True) = 0 AndAlso _
                String.Compare(tmpObj.FieldName.Trim, pfieldName.Trim, True) = 0 Then
                Return tmpObj
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' The tag must contain exactly one dot. "tblCase.CaseNumber" splits into two parts and is
    ''' looked up, while "CaseNumber" or "a.b.c" returns Nothing. An empty or all-space tag returns
    ''' Nothing before any split.
    ''' </summary>
    Public Overloads Function GetByTableNameFieldName(ByVal pControlTag As String) As cTemplateObject
        If pControlTag.Trim.Length = 0 Then
            Return Nothing
        End If
        Dim sArray() As String = Split(pControlTag, ".")
        If sArray.Length <> 2 Then
            Array.Clear(sArray, 0, sArray.Length)
            Array.Resize(sArray, 0)
            sArray = Nothing
            Return Nothing
        End If
        Dim tableName As String = sArray(0)
        Dim fieldName As String = sArray(1)
        Array.Clear(sArray, 0, sArray.Length)
        Array.Resize(sArray, 0)
        sArray = Nothing
        Return GetByTableNameFieldName(tableName, fieldName)
    End Function
End Class
Public Class cTemplateObject
    Inherits cBaseTemplateObject
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' True when LookupClass is sentenceprovision, specialsentenceprovision, probationcondition or
    ''' sentencestatus, ignoring case. The negated chain of "&lt;&gt; 0" tests is equivalent to a
    ''' match on any of the first three.
    ''' </summary>
    Public ReadOnly Property IsLookupButtonLookup() As Boolean
        Get
            Return Not (String.Compare(Me.LookupClass, "sentenceprovision", True) <> 0 AndAlso _
                    String.Compare(Me.LookupClass, "specialsentenceprovision", True) <> 0 AndAlso _
                    String.Compare(Me.LookupClass, "probationcondition", True) <> 0) OrElse _
                    String.Compare(Me.LookupClass, "sentencestatus", True) = 0
        End Get
    End Property
    ''' <summary>
    ''' Trimmed "Table.Field" form, the same shape that the tag overload of GetByTableNameFieldName
    ''' splits.
    ''' </summary>
    Public ReadOnly Property FieldTableNameDotFieldName() As String
        Get
            Return String.Format("{0}.{1}", Me.FieldTableName.Trim, Me.FieldName.Trim)
        End Get
    End Property
    ''' <summary>
    ''' Falls back to Object when there is no field default, when its FieldType text is blank, or
    ''' when resolution throws. Type.GetType with throwOnError False returns Nothing for a name it
    ''' cannot resolve, so an unknown name yields Nothing rather than Object.
    ''' </summary>
    Public ReadOnly Property FieldType() As Type
        Get
            Dim tmp As Type = Nothing
            Dim fldDef As cFieldDefault = Me.FieldDefault
            If Not fldDef Is Nothing Then
                If fldDef.FieldType.Trim.Length > 0 Then
                    Try
                        tmp = Type.GetType(fldDef.FieldType, False, True)
                    Catch ex As Exception
                        tmp = GetType(Object)
                    End Try

                Else
                    tmp = GetType(Object)
                End If

            Else 'no fielddefault record
                tmp = GetType(Object)
            End If
            fldDef = Nothing
            Return tmp
        End Get
    End Property
    ''' <summary>
    ''' NONE is the enum's default value 0, which EnumTryParse returns for an unrecognised key.
    ''' </summary>
    Public Enum RestrictionType
        NONE

        MinDate
        MaxDate
    End Enum
    ''' <summary>
    ''' Parsed restriction cache. GetRestrictions builds it, and the date properties read it
    ''' directly after calling GetRestrictions with refresh False.
    ''' </summary>
    Private _restrictions As Dictionary(Of RestrictionType, String) = Nothing
    ''' <summary>
    ''' Looked up again through the global class on every read. Returns Nothing when either name is
    ''' empty.
    ''' </summary>
    Public ReadOnly Property FieldDefault() As cFieldDefault
        Get
            If Me.FieldTableName.Length > 0 AndAlso _
                Me.FieldName.Length > 0 Then
                Return Me.GlobalClass.FieldDefaults_GetByFieldNameFieldTableName(Me.FieldName, Me.FieldTableName)
            End If
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Date.MinValue stands for no lower bound when there is no MinDate entry; RestrictionMaxDate
    ''' likewise returns Date.MaxValue when MaxDate is absent.
    ''' </summary>
    Public ReadOnly Property RestrictionMinDate() As Date
        Get
            If GetRestrictions(False).ContainsKey(RestrictionType.MinDate) Then
                Return RestrictionParseDate(_restrictions.Item(RestrictionType.MinDate))
            End If
            Return Date.MinValue
        End Get
    End Property
    Public ReadOnly Property RestrictionMaxDate() As Date
        Get
            If GetRestrictions(False).ContainsKey(RestrictionType.MaxDate) Then
                Return RestrictionParseDate(_restrictions.Item(RestrictionType.MaxDate))
            End If
            Return Date.MaxValue
        End Get
    End Property
    ''' <summary>
    ''' Parses Restriction as pipe-separated key=value pairs, such as
    ''' "MinDate=yesterday|MaxDate=tomorrow". Entries without "=" are skipped, and only the text
    ''' between the first and second "=" is kept. Keys must match enum names; unknown keys map to
    ''' NONE. The first entry for each key wins. With the default refresh True, the dictionary is
    ''' rebuilt on every call.
    ''' </summary>
    Public Function GetRestrictions(Optional refresh As Boolean = True) As Dictionary(Of RestrictionType, String)
        If _restrictions Is Nothing OrElse refresh Then
            _restrictions = New Dictionary(Of RestrictionType, String)
            Dim parts() As String = Nothing
            Dim attr As RestrictionType = RestrictionType.NONE
            If Not Me.Restriction Is Nothing Then
                For Each rest As String In Me.Restriction.Split("|"c)
                    If rest.Contains("=") Then
                        parts = rest.Split("="c)
                        If parts.Length > 1 Then


                            attr = EnumTryParse(Of RestrictionType)(parts(0))


                            If Not _restrictions.ContainsKey(attr) Then
                                _restrictions.Add(attr, parts(1))
                            End If
                        End If
                    End If
                Next
            End If

        End If
        Return _restrictions
    End Function
    ''' <summary>
    ''' Relative words are resolved against the database's current date with the time dropped, so
    ''' "tomorrow" is the database's today plus one day. Any other text goes through Date.TryParse;
    ''' text it cannot parse leaves the default value, which equals Date.MinValue.
    ''' </summary>
    Private Function RestrictionParseDate(ByVal input As String) As Date
        Dim newDate As Date = Nothing
        Dim currDate As Date = Me._DB.GetCurrentDateTime.Date

        Select Case input.Trim.ToLower
            Case "today"
                newDate = currDate
            Case "tomorrow"
                newDate = currDate.AddDays(1)
            Case "yesterday"
                newDate = currDate.AddDays(-1)
            Case Else
                Date.TryParse(input, newDate)
        End Select

        Return newDate
    End Function
    ''' <summary>
    ''' Returns the type's default value for any input that Enum.Parse rejects.
    ''' </summary>
    Public Function EnumTryParse(Of T)(ByVal input As String) As T
        Dim newVal As T
        Try
            newVal = CType([Enum].Parse(GetType(T), input), T)
        Catch ex As Exception
            newVal = CType(Nothing, T)
        End Try

        Return newVal
    End Function
End Class
