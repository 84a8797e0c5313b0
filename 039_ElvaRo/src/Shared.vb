' Holds loose static helpers: registry MIME lookup, CRC32 and base-36 error codes, byte-array file
' and stream I/O, XML serialisation and a mapping-file reader, null and DBNull defaults,
' text-to-value conversions, reflection-based property and field access, settings-file load and
' save, and a generic value comparer. Most members stand alone, but FieldByName reads through
' GetPropertyGetterByTypeAndName, which caches getters per thread in _PropertyGetTypes keyed by
' Type and then property name; GetFieldSetterByTypeAndName caches setters the same way in
' _FieldSetTypes. Those two thread-static caches are the only state the class keeps. Some helpers
' pair up: FilterDBNull maps a missing date to Date.MinValue, which ToNullableDate turns back into
' Nothing, and ConvertBoolean writes yes/no text that ConvertYesNo reads back.
Imports System.Xml.Serialization
Imports System.Xml
Imports System.IO
Imports System.Text
Imports System.Security
Imports System.Security.Permissions
Imports Microsoft.Win32
Imports System.Web
Imports System.Reflection
Imports System.Data
Imports System.Text.RegularExpressions
Imports System.Collections.Specialized
Imports System.Globalization
Imports Microsoft.VisualBasic.CompilerServices
'Deprecated do not use
Public Class [Shared]

#Region "MIMETypes"

    ''' <summary>
    ''' Wraps GetMIMETypeConduct so any lookup failure surfaces as a plain Exception carrying only
    ''' the original message, losing the original type and stack trace; when the extension text
    ''' contains "msg" in any case, the failure is swallowed and the empty string is returned
    ''' instead.
    ''' </summary>
    Public Shared Function GetMIMEType(ByVal fileext As String) As String
        Dim mImeTypeRetVal As String = String.Empty

        Try
            mImeTypeRetVal = GetMIMETypeConduct(fileext)
        Catch ex As Exception
            If (Not fileext.ToLower.Contains("msg")) Then
                Throw New Exception(ex.Message)
            End If
        End Try
        Return mImeTypeRetVal
    End Function

    ''' <summary>
    ''' Scans the subkeys under MIME\Database\Content Type and returns the name of the first one
    ''' whose Extension value matches, or "" when none does. Only the registry side is lowercased,
    ''' so "pdf" becomes ".pdf" and matches an Extension of ".pdf" or ".PDF", but an argument of
    ''' ".PDF" matches neither.
    ''' </summary>
    Public Shared Function GetMIMETypeConduct(ByVal fileext As String) As String

        Dim permCheck As RegistryPermission
        permCheck = New RegistryPermission(RegistryPermissionAccess.Read, "\\HKEY_CLASSES_ROOT")
        Dim MyRegistry As RegistryKey = Registry.ClassesRoot
        Dim mskRegMime As RegistryKey
        ' If this key is absent, OpenSubKey returns Nothing and the loop below throws
        ' NullReferenceException, which GetMIMEType rethrows.
        mskRegMime = MyRegistry.OpenSubKey("MIME\Database\Content Type")

        ' Callers may pass the extension with or without its dot; "txt" and ".txt" are treated
        ' alike.
        If Left(fileext, 1) <> "." Then
            fileext = "." + fileext
        End If

        Dim IType As String
        For Each IType In mskRegMime.GetSubKeyNames()
            Try
                ' A subkey without an Extension value yields "NOPE", which can never equal fileext
                ' because fileext now starts with a dot. An error on one subkey is swallowed, so
                ' one unreadable key does not stop the scan.
                If (MyRegistry.OpenSubKey("MIME\Database\Content Type\" & IType).GetValue("Extension", "NOPE").ToString.ToLower = fileext) Then

                    Return IType
                End If
            Catch ex As Exception
            End Try

        Next
        Return ""

    End Function

#End Region

#Region "Main Code"

    ''' <summary>
    ''' The code comes from the exception's full ToString text (type, message and stack trace), so
    ''' the same error thrown along a different call path gives a different code.
    ''' </summary>
    Public Shared Function GetExceptionErrorCode(pEx As Exception) As String
        Return [Shared].GetB36Code(pEx.ToString)
    End Function

    ''' <summary>
    ''' Turns a string into a short base-36 tag in four steps: CRC32 checksum, hexadecimal text from
    ''' Hex, that text parsed back as Int64, then Base36. For a 32-bit Integer checksum this round
    ''' trip reads the bits as unsigned: -1 gives "FFFFFFFF" and so 4294967295. Equal strings give
    ''' equal codes, but different strings can collide.
    ''' </summary>
    Public Shared Function GetB36Code(pString As String) As String
        Dim oCrC32 As New CRC32
        Dim lngErrCode As Int64 = Convert.ToInt64(Hex(oCrC32.GetCrc32(pString)), 16)
        Dim oB36 As New Base36.Base36(lngErrCode)
        Return oB36.ToString
    End Function

    ''' <summary>
    ''' Writes the whole array to strSaveFile, replacing any existing file, and returns the path. A
    ''' Nothing array returns Nothing and leaves the disk untouched. An empty array has an upper
    ''' bound of -1, so nLen + 1 is zero bytes and an empty file is created.
    ''' </summary>
    Public Shared Function PutFileData(ByVal bt() As Byte, ByVal strSaveFile As String) As String

        If bt Is Nothing Then
            Return Nothing
        End If

        ' Delete failures are ignored; FileMode.Create below truncates an existing file anyway,
        ' and a locked file makes the FileStream constructor throw instead.
        Try
            If My.Computer.FileSystem.FileExists(strSaveFile) Then
                My.Computer.FileSystem.DeleteFile(strSaveFile)
            End If
        Catch ex As Exception
        End Try

        Dim nLen As Integer
        nLen = 0

        nLen = bt.GetUpperBound(0)

        Dim FS As System.IO.FileStream = New FileStream(strSaveFile, FileMode.Create, FileAccess.Write)
        FS.Write(bt, 0, nLen + 1)
        FS.Close()

        Return strSaveFile

    End Function

    ''' <summary>
    ''' StrConv capitalises the first letter of each word and lowercases the rest, so "jOHN smith"
    ''' becomes "John Smith". Any exception returns an empty string instead of propagating.
    ''' </summary>
    Public Shared Function ProperCase(ByVal strValue As String) As String
        Try
            Return StrConv(strValue, VbStrConv.ProperCase)
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Returns the object read from the XML text, or Nothing when deserialising fails, because the
    ''' exception is swallowed; callers must test for Nothing. The XmlSerializer is built outside
    ''' the Try, so a type that cannot be serialised still throws.
    ''' </summary>
    Public Shared Function DeserializeXMLToObject(input As String, ByVal type As System.Type) As Object

        Dim obj As Object = Nothing

        Dim mySerializer As New XmlSerializer(type)
        Dim myStringReader As New StringReader(input)

        Try
            obj = mySerializer.Deserialize(myStringReader)
        Catch ex As Exception
        Finally
            myStringReader.Dispose()
        End Try

        Return obj

    End Function

    ''' <summary>
    ''' Returns the XML text, or an empty string when serialising fails. The target is a
    ''' StringWriter, whose encoding is UTF-16, so the XML declaration it produces names utf-16.
    ''' </summary>
    Public Shared Function SerializeObjectToXML(input As Object, ByVal type As System.Type) As String

        Dim strXML As String = String.Empty

        Dim mySerializer As New XmlSerializer(type)
        Dim myStringWriter As New StringWriter()

        Try
            mySerializer.Serialize(New XmlTextWriter(myStringWriter), input)

            strXML = myStringWriter.ToString

        Catch ex As Exception
        Finally
            myStringWriter.Close()
            myStringWriter.Dispose()
        End Try

        Return strXML

    End Function

    ''' <summary>
    ''' Loads AppDir\Mappings.xml and returns a Hashtable for the table element whose name attribute
    ''' equals TableName, mapping each child element's name to the text of its first child. Example:
    ''' &lt;table name="Orders"&gt;&lt;Id&gt;ORDER_ID&lt;/Id&gt;&lt;/table&gt; with TableName
    ''' "Orders" gives Id -&gt; ORDER_ID. An unknown table gives an empty Hashtable. A repeated
    ''' child name makes Hashtable.Add throw, and so does an empty child element, which has no
    ''' FirstChild.
    ''' </summary>
    Public Shared Function GetMappings(AppDir As String, TableName As String) As Hashtable

        Dim strMappingFile As String = AppDir & "\Mappings.xml"

        If Not My.Computer.FileSystem.FileExists(strMappingFile) Then
            Throw New System.Exception("File not found.")
        End If

        Dim reader As New XmlTextReader(strMappingFile)
        reader.WhitespaceHandling = WhitespaceHandling.None
        ' With a Nothing resolver, the reader does not fetch external DTDs or entities that the
        ' file references.
        reader.XmlResolver = Nothing

        Dim xmlObj As New XmlDocument
        xmlObj.Load(reader)

        Dim sXPathQuery As String
        sXPathQuery = "/tables/table[@name=""{0}""]/*"
        sXPathQuery = String.Format(sXPathQuery, TableName)

        Dim oNodes As XmlNodeList
        Dim oNode As XmlNode
        Dim oHashtable As New Hashtable

        oNodes = xmlObj.DocumentElement.SelectNodes(sXPathQuery)

        For Each oNode In oNodes
            If oNode.NodeType = XmlNodeType.Element Then
                oHashtable.Add(oNode.Name, oNode.FirstChild.Value)
            End If
        Next

        reader.Close()

        Return oHashtable

    End Function

    ''' <summary>
    ''' Strips all non alphanumeric characters (or spaces).
    ''' </summary>
    Public Shared Function CamelCase(ByVal InputText As String) As String
        ' Example: "first-name id" becomes "first name id", then "First Name Id" after StrConv,
        ' then "FirstNameId" once the spaces are removed.
        Dim i As Long
        ' Replace all bad characters with spaces.
        For i = Len(InputText) To 1 Step -1
            ' vbTextCompare makes the lookup case-insensitive, so lowercase letters survive. Every
            ' other character is overwritten with a space, in place, by the Mid$ statement.
            If InStr(1, "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789", Mid$(InputText, i, 1), vbTextCompare) = 0 Then
                Mid$(InputText, i, 1) = " "
            End If
        Next i

        'CONVERT the input text to camel capitals, then strip all spaces

        Return Replace(StrConv(InputText, VbStrConv.ProperCase), " ", "")



    End Function

    ''' <summary>
    ''' Reads loose truthy values. After ToString, lowercasing and trimming, "" is False and "true",
    ''' "yes" and "on" are True. Anything else goes through Val, so "1" or "2.5" is True, while
    ''' "false", "no", "off" and "abc" parse to 0 and give False. Nothing and any exception give
    ''' False, so the method does not throw.
    ''' </summary>
    Public Shared Function CBoolFromObj(ByVal Obj As Object) As Boolean

        Dim bRetVal As Boolean

        bRetVal = False

        Try


            If Not IsNothing(Obj) Then

                ' GetString is the helper defined later in this class, so an object whose ToString
                ' fails becomes "" and therefore False.
                Select Case GetString(Obj, "").ToString.ToLower.Trim
                    Case ""

                        bRetVal = False
                    Case "true"

                        bRetVal = True
                    Case "yes"

                        bRetVal = True
                    Case "on"

                        bRetVal = True
                    Case Else

                        bRetVal = CBool(Val(Obj))

                End Select

            End If

        Catch
            bRetVal = False

        End Try

        Return bRetVal

    End Function

    ''' <summary>
    ''' Delegates to CBoolFromObj, so "Yes", " ON " and "1" all give True.
    ''' </summary>
    Public Shared Function ConvertYesNo(ByVal strIn As String) As Boolean

        Return CBoolFromObj(strIn)

    End Function

    ''' <summary>
    ''' Produces lowercase text that ConvertYesNo reads back: "yes" gives True, and "no" reaches
    ''' Val, which returns 0 and so False.
    ''' </summary>
    Public Shared Function ConvertBoolean(ByVal strIn As Boolean) As String

        If strIn Then

            Return "yes"
        Else

            Return "no"
        End If

    End Function
    ''' <summary>
    ''' Reads an entire file into an array sized from the stream length. An empty file gives a
    ''' zero-length array. A file longer than 2147483647 bytes overflows CInt and throws.
    ''' </summary>
    Public Shared Function GetFileData(ByVal strFilename As String) As Byte()

        'This is great to use when updating a column in a sql server 
        'database that has a datatype of 'image or text'

        'Replaces FileToByteArray from vb6

        Dim fs As New FileStream(strFilename, FileMode.Open)

        Dim data(CInt(fs.Length) - 1) As Byte

        fs.Read(data, 0, CInt(fs.Length))

        fs.Close()

        Return data

    End Function
    ''' <summary>
    ''' Works like the path overload but takes a stream that must report Length. It reads from the
    ''' stream's current position and then closes the stream, so the caller cannot use the stream
    ''' afterwards.
    ''' </summary>
    Public Shared Function GetFileData(ByVal InputStream As Stream) As Byte()

        'We do not have write access to the disk so we'll use the inputstream

        'Replaces FileToByteArray from vb6

        Dim data(CInt(InputStream.Length) - 1) As Byte

        InputStream.Read(data, 0, CInt(InputStream.Length))

        InputStream.Close()


        Return data

    End Function
    ''' <summary>
    ''' A Nothing input returns sUnavailable. If ToString throws, sVal still holds sUnavailable from
    ''' the earlier assignment, so that value is returned too.
    ''' </summary>
    Public Shared Function GetString(ByVal oInput As Object, Optional ByVal sUnavailable As String = "") As String

        Dim sVal As String

        sVal = sUnavailable

        If oInput Is Nothing Then Return sUnavailable

        Try

            sVal = oInput.ToString()

        Catch oEx As Exception

        End Try

        Return sVal

    End Function

    ''' <summary>
    ''' Maps a missing database value (Nothing or DBNull) to a default for the given type and passes
    ''' any real value through unchanged. Value is ByRef but is never reassigned. Example: DBNull
    ''' with GetType(Date) gives Date.MinValue, which ToNullableDate turns back into Nothing.
    ''' </summary>
    Public Shared Function FilterDBNull(ptypeOriginal As Type, ByRef Value As Object) As Object
        If (Value Is Nothing) OrElse IsDBNull(Value) Then
            Dim pTypeToMatch As Boolean
            ' pTypeToMatch is always True, so each test below reduces to an identity check of
            ' ptypeOriginal against one type. Derived types and nullable types such as Integer?
            ' match none of them and reach the Throw.
            pTypeToMatch = True
            If (pTypeToMatch = (ptypeOriginal Is GetType(String))) Then
                Return String.Empty
            ElseIf (pTypeToMatch = (ptypeOriginal Is GetType(Boolean))) Then
                Return False
            ElseIf (pTypeToMatch = (ptypeOriginal Is GetType(Date))) Then
                Return Date.MinValue
            ElseIf (pTypeToMatch = (ptypeOriginal Is GetType(Double))) Then
                Return 0.0
            ElseIf (pTypeToMatch = (ptypeOriginal Is GetType(Integer))) Then
                Return 0
            ElseIf (pTypeToMatch = (ptypeOriginal Is GetType(Byte))) Then
                Return CByte(0)
            ElseIf (pTypeToMatch = (ptypeOriginal Is GetType(Byte()))) Then
                ' Byte() is the only listed type whose default is Nothing rather than an empty or
                ' zero value.
                Return Nothing
            ElseIf (pTypeToMatch = (ptypeOriginal Is GetType(Short))) Then
                Return CShort(0)
            ElseIf (pTypeToMatch = (ptypeOriginal Is GetType(Long))) Then
                Return 0L
            ElseIf (pTypeToMatch = (ptypeOriginal Is GetType(Xml.XmlDocument))) Then
                Return New Xml.XmlDocument
            ElseIf (pTypeToMatch = (ptypeOriginal Is GetType(Decimal))) Then
                Return Decimal.Zero
            Else

                Throw New ApplicationException(String.Concat("For FilterDBNull Data Type Unexpected: ", Value.GetType.FullName))
            End If
        Else
            Return Value
        End If
    End Function

#End Region

    ''' <summary>
    ''' Works like the Type overload but is keyed by type name. The name is lowercased and "system."
    ''' is removed, so "System.Int32", "Int32" and "int32" all give 0. Its list differs from the
    ''' Type overload: it adds "single" and "integer", but has no entry for byte arrays or
    ''' XmlDocument, and none for VB names such as "long" or "date".
    ''' </summary>
    Public Shared Function FilterDBNull(ByVal psDotNetDataType As String, ByRef Value As Object) As Object

        If Value Is Nothing OrElse IsDBNull(Value) Then

            Dim sTypeToMatch As String


            sTypeToMatch = Replace(psDotNetDataType.ToLower, "system.", "")

            Select Case sTypeToMatch
                Case "string"
                    Return String.Empty
                Case "boolean"
                    Return False
                Case "int32"
                    Return 0
                Case "decimal"
                    Return Decimal.Zero
                Case "datetime"
                    Return Date.MinValue
                Case "integer"
                    Return 0
                Case "int16"
                    Return CShort(0)
                Case "int64"
                    Return 0L
                Case "byte"
                    Return CByte(0)
                Case "single"
                    Return 0.0F
                Case "double"
                    Return 0.0
                Case Else
                    ' Any other name starting with "e" is treated as an enum and gets 0, for
                    ' example "eStatus". The test uses the raw name, so a qualified
                    ' "System.EStatus" starts with "s" and throws. An empty name fails in
                    ' Substring.
                    If psDotNetDataType.ToLower.Substring(0, 1) = "e" Then
                        'Oh Enum
                        Return 0
                    Else
                        Throw New Exception("Data Type Unexpected: " + psDotNetDataType.ToLower)
                    End If
            End Select

        Else
            Return Value
        End If
    End Function

    ''' <summary>
    ''' Keeps only the digits 0-9 and parses them as Int32, so signs and separators are dropped:
    ''' "555-55-5555" gives 555555555 and "-12" gives 12. Input with no digits, or empty input,
    ''' gives 0. A digit run above 2147483647 throws OverflowException, and a Nothing input throws.
    ''' </summary>
    Public Shared Function ToNumeric(ByVal input As String) As Integer

        '-----------------
        'Purpose: Filter out only numeric characters from string
        '        Example:  SSN 555-55-5555 to 555555555
        '-----------------
        Dim ValidNumericChars As String = "1234567890"
        Dim i As Integer
        Dim j As Integer = 0
        Dim sOutput As String = String.Empty

        ' When the text contains a dot, scanning stops at the last dot, so a trailing extension is
        ' ignored. "12.34" scans indexes 0 to 2; the dot is not a digit, so the result is 12.
        ' "1.2.3" also gives 12.
        If input.LastIndexOf(".") = -1 Then
            i = input.Length - 1
        Else
            'We have an extension - take everything up to extension
            i = input.LastIndexOf(".")

        End If

        'Parse through string checking for valid numeric characters
        For r As Integer = j To i

            Dim Tc As String = input.Substring(r, 1)

            If ValidNumericChars.Contains(Tc) Then
                sOutput &= Tc

            End If


        Next


        If sOutput = "" Then sOutput = "0"
        'Return value as integer
        Return Convert.ToInt32(sOutput)

    End Function

    ''' <summary>
    ''' Enum.Parse here is case-sensitive and also accepts numeric text, so "String" parses while
    ''' "string" throws. Any failure is rethrown with the parse error as InnerException.
    ''' </summary>
    Public Shared Function ConvertStringToDBType(ByVal value As String) As DbType
        Try
            Return System.Enum.Parse(GetType(DbType), value)
        Catch ex As Exception
            Throw New Exception("Cannot convert value to enum", ex)
        End Try
    End Function

    ''' <summary>
    ''' Blocks until the user presses Enter, optionally printing a prompt first, so a console window
    ''' stays open.
    ''' </summary>
    Public Shared Sub PauseConsoleAppExit(Optional ByVal ShowExitMsg As Boolean = False)

        If ShowExitMsg = True Then
            Console.Write(System.Environment.NewLine & "Press ENTER to exit...")
        End If
        Console.ReadLine()

    End Sub

    ''' <summary>
    ''' Looks up a property, not a field. It tries an exact-case public instance or static match
    ''' first, then a case-insensitive one, so "name" finds a property called Name. If the exact
    ''' lookup fails and two properties differ only in case, the second GetProperty throws
    ''' AmbiguousMatchException.
    ''' </summary>
    Public Shared Function FieldExists(ByVal pType As Type, ByVal psFieldName As String) As Boolean

        Dim oFieldInfo As PropertyInfo = Nothing

        oFieldInfo = pType.GetProperty(psFieldName)

        If oFieldInfo Is Nothing Then
            oFieldInfo = pType.GetProperty(psFieldName,
                                           BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public)
        End If

        Return oFieldInfo IsNot Nothing

    End Function
    Public Shared Function FieldExists(ByVal pObject As Object, ByVal psFieldName As String) As Boolean

        ' A Nothing pObject throws NullReferenceException from GetType.
        Return FieldExists(pObject.GetType(), psFieldName)

    End Function
    ''' <summary>
    ''' Per-thread cache of property getters, mapping a Type to a HybridDictionary of property name
    ''' to getter. ThreadStatic gives each thread its own copy, starting as Nothing, which is why
    ''' the property below creates it lazily.
    ''' </summary>
    <ThreadStatic>
    Protected Shared _PropertyGetTypesMember As HybridDictionary
    Protected Shared Property _PropertyGetTypes() As HybridDictionary
        Get
            If (_PropertyGetTypesMember Is Nothing) Then
                _PropertyGetTypesMember = New HybridDictionary()
            End If
            Return _PropertyGetTypesMember
        End Get
        Set(ByVal value As HybridDictionary)
            _PropertyGetTypesMember = value
        End Set
    End Property
    ''' <summary>
    ''' Per-thread cache of field setters with the same layout, keyed by Type and then field name.
    ''' </summary>
    <ThreadStatic>
    Protected Shared _FieldSetTypesMember As HybridDictionary
    Protected Shared Property _FieldSetTypes() As HybridDictionary
        Get
            If (_FieldSetTypesMember Is Nothing) Then
                _FieldSetTypesMember = New HybridDictionary()
            End If
            Return _FieldSetTypesMember
        End Get
        Set(ByVal value As HybridDictionary)
            _FieldSetTypesMember = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the cached getter for the named property of pType, building and caching one on first
    ''' use; returns Nothing if no property matches. The inner dictionary is case-sensitive, so
    ''' "name" and "Name" get separate entries even when the case-insensitive fallback resolves both
    ''' to the same property. Because the cache is thread-static, each thread builds its own
    ''' getters.
    ''' </summary>
    Public Shared Function GetPropertyGetterByTypeAndName(ByVal pType As Type, ByVal psFieldName As String) As FENRIZA.[Shared].FastPropertyGetHandler
        Dim oHash As HybridDictionary
        oHash = CType([Shared]._PropertyGetTypes(pType), HybridDictionary)
        Dim m As FENRIZA.[Shared].FastPropertyGetHandler = Nothing
        If (oHash IsNot Nothing) Then
            m = CType(oHash(psFieldName), FENRIZA.[Shared].FastPropertyGetHandler)
            If (m IsNot Nothing) Then
                Return m
            End If
        End If
        ' Uses the same two-step lookup as FieldExists, so the two agree on which names exist.
        Dim oPropertyInfo As PropertyInfo = pType.GetProperty(psFieldName)

        If (oPropertyInfo Is Nothing) Then
            oPropertyInfo = pType.GetProperty(psFieldName,
                BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public)
        End If

        If (oPropertyInfo IsNot Nothing) Then
            m = FENRIZA.[Shared].DynamicCalls.GetPropertyGetter(oPropertyInfo)
            If (oHash Is Nothing) Then
                oHash = New HybridDictionary()
                [Shared]._PropertyGetTypes.Add(pType, oHash)
            End If
            Try
                If Not oHash.Contains(psFieldName) Then
                    oHash.Add(psFieldName, m)
                End If
            Catch ex As Exception

            End Try

            Return m
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Returns the cached setter for a field of pType. The field is found in up to three steps: a
    ''' case-insensitive search over public and non-public instance fields (FlattenHierarchy has no
    ''' effect without Static), then an exact public lookup that can also find static fields, then
    ''' FindField called with the base type. Returns Nothing when all three fail.
    ''' </summary>
    Public Shared Function GetFieldSetterByTypeAndName(ByVal pType As Type, ByVal psFieldName As String) As FENRIZA.[Shared].FastFieldSetHandler
        Dim propertyHash As HybridDictionary
        propertyHash = CType([Shared]._FieldSetTypes(pType), HybridDictionary)
        Dim m As FENRIZA.[Shared].FastFieldSetHandler = Nothing
        If (propertyHash IsNot Nothing) Then
            m = CType(propertyHash(psFieldName), FENRIZA.[Shared].FastFieldSetHandler)
            If (m IsNot Nothing) Then
                Return m
            End If
        End If
        Dim finfo As FieldInfo = pType.GetField(psFieldName,
            BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or
            BindingFlags.FlattenHierarchy)
        If (finfo Is Nothing) Then
            finfo = pType.GetField(psFieldName)
        End If
        ' A base class's private backing field (cBaseCourtType's) is found on that base class.
        If (finfo Is Nothing) Then
            finfo = FENRIZA.[Shared].DynamicCalls.FindField(pType.BaseType, psFieldName)
        End If
        If (finfo IsNot Nothing) Then
            m = FENRIZA.[Shared].DynamicCalls.CreateSetHandler(pType, finfo)
            If (propertyHash Is Nothing) Then
                propertyHash = New HybridDictionary()
                [Shared]._FieldSetTypes.Add(pType, propertyHash)
            End If
            ' If the name is already cached, the stored handler is returned and the new one is
            ' discarded, so callers always get the first handler stored for that name.
            If (Not propertyHash.Contains(psFieldName)) Then
                propertyHash.Add(psFieldName, m)
            Else
                m = CType(propertyHash(psFieldName), FENRIZA.[Shared].FastFieldSetHandler)
            End If
            Return m
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Gets or sets a property by name on any object. The getter returns Nothing for a missing
    ''' property, a Nothing object or any exception inside the property, so a Nothing result is
    ''' ambiguous. The setter throws ApplicationException for a Nothing object or a missing
    ''' property.
    ''' </summary>
    Public Shared Property FieldByName(ByVal pObject As Object, ByVal pFieldName As String) As Object
        Get


            Try
                Return [Shared].GetPropertyGetterByTypeAndName(pObject.GetType(), pFieldName).Invoke(pObject)
            Catch ex As Exception
                'We just don't have the field
                Return Nothing

            End Try


        End Get
        Set(ByVal value As Object)

            If pObject Is Nothing Then
                Throw New ApplicationException("GetFieldByName Error - Object passed is null/nothing referencing field " & pFieldName)
            End If

            Dim pType As Type = pObject.GetType()

            ' Same lookup order as FieldExists, except that the fallback adds FlattenHierarchy, so
            ' public static properties declared on base types are also found.
            Dim pPropInfo As PropertyInfo = pType.GetProperty(pFieldName)

            If (pPropInfo Is Nothing) Then
                pPropInfo = pType.GetProperty(pFieldName, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.FlattenHierarchy)
            End If

            '-- Massaging the Value Types

            If pPropInfo IsNot Nothing Then

                Dim sPropTypeName As String
                ' Values are coerced by the property type's short name, such as "Int32" or
                ' "DateTime". Nullable(Of T) has the name "Nullable`1", matches no case and is
                ' left to the converter path below.
                sPropTypeName = pPropInfo.PropertyType.Name.ToLower

                Select Case sPropTypeName
                    Case "decimal" : value = Conversion.CDecFromObj(value)
                    Case "string" : value = Conversion.CStrFromObj(value)
                    Case "int16" : value = Conversion.CInt16FromObj(value)
                    Case "int32" : value = Conversion.CIntFromObj(value)
                    Case "int64" : value = Conversion.CLngFromObj(value)
                    Case "byte" : value = CByte(value)
                    Case "single" : value = CSng(value)
                    Case "double" : value = Conversion.CDoubleFromObj(value)
                    Case "boolean" : value = Conversion.CBoolFromObj(value)
                    Case "datetime" : value = Conversion.CDateFromObj(value)
                End Select

                ' The setter is built on each call; unlike getters, setters are not cached.
                Dim setHandler As FENRIZA.[Shared].FastPropertySetHandler = FENRIZA.[Shared].DynamicCalls.GetPropertySetter(pPropInfo)

                ' The value is assigned directly when it is Nothing or already has exactly the
                ' property's type; an instance of a subclass does not count and goes through the
                ' converter.
                If value Is Nothing OrElse value.GetType() Is pPropInfo.PropertyType Then

                    setHandler.Invoke(pObject, value)

                Else
                    'Try to use the type descriptor conversion functionality if we can
                    Dim defaultPropertyDescriptor As ComponentModel.PropertyDescriptor

                    ' Find with ignoreCase True locates the descriptor even when pFieldName
                    ' differs in case. The converter first tries ConvertFrom the value's type and
                    ' otherwise ConvertTo the property type. Example: a String "5" for an Integer?
                    ' property arrives here, and NullableConverter turns it into 5.
                    defaultPropertyDescriptor = ComponentModel.TypeDescriptor.GetProperties(pObject).Find(pFieldName, True)

                    setHandler.Invoke(pObject, If(defaultPropertyDescriptor.Converter.CanConvertFrom(value.GetType()), defaultPropertyDescriptor.Converter.ConvertFrom(value), defaultPropertyDescriptor.Converter.ConvertTo(value, pPropInfo.PropertyType)))

                End If

            Else
                Throw New ApplicationException("GetFieldByName Error - Property " & pFieldName & " does not exist in object " & pObject.GetType().Name)

            End If

        End Set
    End Property

    ''' <summary>
    ''' An empty or Nothing string returns Nothing, because VB treats Nothing as equal to
    ''' String.Empty in this comparison. Malformed XML makes LoadXml throw XmlException.
    ''' </summary>
    Public Shared Function StringToXMLDocument(ByVal pString As String) As xml.XmlDocument
        Dim ox As New xml.XmlDocument
        If pString <> String.Empty Then
            ox.LoadXml(pString)
            Return ox
        Else
            Return Nothing
        End If
    End Function


    ''' <summary>
    ''' Returns Nothing only when sFile does not exist. Otherwise it returns the deserialised
    ''' settings. If the serializer cannot be built, it returns a new default instance. If reading
    ''' fails, it logs the error, shows it in a message box that blocks until dismissed, and returns
    ''' the default instance created just before Deserialize.
    ''' </summary>
    Public Shared Function OpenQuaroToSettings(sFile As String) As QuaroToSettings

        Dim oAppSettings As QuaroToSettings = Nothing
        If IO.File.Exists(sFile) Then

            oAppSettings = New QuaroToSettings
            Dim x As XmlSerializer = Nothing
            Try
                x = New XmlSerializer(oAppSettings.GetType())
            Catch ex As Exception

            End Try

            Try
                If x IsNot Nothing Then

                    Dim r As TextReader = New StreamReader(sFile)
                    oAppSettings = New QuaroToSettings
                    oAppSettings = CType(x.Deserialize(r), QuaroToSettings)
                    r.Close() : r.Dispose()

                End If

            Catch ex As Exception

                Dim strError As String
                strError = "Could Not Load Settings File " & sFile & vbCrLf &
                                   ex.ToString
                My.Application.Log.WriteEntry(strError)
                MsgBox(strError)
            End Try

        End If
        Return oAppSettings
    End Function

    ''' <summary>
    ''' Writes poSettings as XML, overwriting sFile. Returns 1 only when sFile exists and is
    ''' read-only, and 0 in every other case, including Nothing settings and failures. Failures are
    ''' logged, not thrown, so a result of 0 does not prove the file was written.
    ''' </summary>
    Public Shared Function SaveQuaroToSettings(sFile As String, poSettings As QuaroToSettings) As Long
        Try
            If poSettings IsNot Nothing Then

                Dim x As XmlSerializer = Nothing
                Try
                    Dim oFact As New XmlSerializerFactory
                    x = oFact.CreateSerializer((poSettings.GetType()))
                Catch

                End Try


                If (Not IO.File.Exists(sFile) OrElse Not (IO.File.GetAttributes(sFile) And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly) Then
                    ' IsSerializing is set to True while Serialize runs and back to False after
                    ' the writer closes. A Nothing serializer left by the factory call above
                    ' raises an exception here, which the outer Catch logs.
                    poSettings.IsSerializing = True
                    Dim r As TextWriter = New StreamWriter(sFile)
                    x.Serialize(r, poSettings)
                    r.Close() : r.Dispose()
                    poSettings.IsSerializing = False
                Else
                    Return 1
                End If

            End If

        Catch ex As Exception
            My.Application.Log.WriteEntry("Could Not Save Settings File " & sFile & vbCrLf &
                                   ex.ToString)

        End Try
        Return 0
    End Function

    Public Shared Function GetWindowsUsername() As String

        Dim sUsername As String = My.User.Name

        If sUsername.IndexOf("\") > 0 Then
            sUsername = sUsername.Substring(sUsername.IndexOf("\") + 1)
        End If

        Return sUsername

    End Function

    ''' <summary>
    ''' Compares two values using the chosen ComparisonTypes member. Ordering cases call
    ''' GeneralCompare without the case flag. Text cases first convert both values through
    ''' StringUtils.GetString with "" as the fallback. The negated cases call back without
    ''' CaseInsensitive, so they always use its default of True. Unknown members throw
    ''' NotImplementedException. val1 and val2 are ByRef but never reassigned.
    ''' </summary>
    <ComponentModel.Description("Does a generic compare between two object values")>
    Public Shared Function DoCompare(ByRef val1 As Object, ByRef val2 As Object, ByVal pComparisontype As ElvaRo.ComparisonTypes, Optional CaseInsensitive As Boolean = True) As Boolean
        Dim bOutcome As Boolean
        bOutcome = False

        Select Case pComparisontype
            Case ComparisonTypes.Equals
                ' Two Nothing values count as equal before GeneralCompare is consulted.
                bOutcome = ((val1 Is Nothing) And (val2 Is Nothing)) OrElse (FENRIZA.[Shared].Utilities.GeneralCompare(val1, val2, CaseInsensitive) = 0)
            Case ComparisonTypes.GreaterThan
                bOutcome = FENRIZA.[Shared].Utilities.GeneralCompare(val1, val2) > 0
            Case ComparisonTypes.GreaterThanOrEqualTo
                bOutcome = FENRIZA.[Shared].Utilities.GeneralCompare(val1, val2) >= 0
            Case ComparisonTypes.LessThan
                bOutcome = FENRIZA.[Shared].Utilities.GeneralCompare(val1, val2) < 0
            Case ComparisonTypes.LessThanOrEqualTo
                bOutcome = FENRIZA.[Shared].Utilities.GeneralCompare(val1, val2) <= 0
            Case ComparisonTypes.Like
                Dim val1asstring As String
                val1asstring = StringUtils.GetString(val1, "")
                Dim val2asstring As String
                val2asstring = StringUtils.GetString(val2, "")
                ' StrLike applies the VB Like operator with val2 as the pattern, so "Report_A"
                ' Like "Report*" is True; CompareMethod.Text makes the match case-insensitive. A
                ' malformed pattern is caught and gives False.
                Try
                    bOutcome = StringType.StrLike(val1asstring, val2asstring, IIf(CaseInsensitive, CompareMethod.Text, CompareMethod.Binary))
                Catch
                    bOutcome = False
                End Try

            Case ComparisonTypes.Match
                bOutcome = False

                ' val2 may be a ready Regex, used as is with its own options, or pattern text
                ' compiled here with ExplicitCapture, plus IgnoreCase when CaseInsensitive is set.
                ' An invalid pattern makes the Regex constructor throw ArgumentException, which
                ' nothing here catches. Unless the pattern is anchored, IsMatch finds it anywhere
                ' in val1.
                If (val1 IsNot Nothing) AndAlso (val2 IsNot Nothing) Then

                    Dim oRegEx As Regex = TryCast(val2, Regex)
                    If oRegEx Is Nothing Then
                        Dim internalRegexString As String = StringUtils.GetString(val2, "")
                        If internalRegexString IsNot Nothing Then
                            Dim regexOption As RegexOptions = RegexOptions.ExplicitCapture
                            If CaseInsensitive Then
                                regexOption = regexOption Or RegexOptions.IgnoreCase
                            End If

                            oRegEx = New Regex(internalRegexString, regexOption)

                        End If

                    End If

                    'IIF isn't that great for conditional branching
                    'We'll do a simpler version to make it easier to read
                    If oRegEx IsNot Nothing Then
                        Dim val1asstring As String = StringUtils.GetString(val1, "")
                        If val1asstring IsNot Nothing Then
                            bOutcome = oRegEx.IsMatch(val1asstring)
                        End If
                    End If

                End If

            Case ComparisonTypes.NotEquals
                bOutcome = Not DoCompare(val1, val2, ComparisonTypes.Equals)
            Case ComparisonTypes.NotLike
                bOutcome = Not DoCompare(val1, val2, ComparisonTypes.Like)
            Case ComparisonTypes.DoesNotMatch
                bOutcome = Not DoCompare(val1, val2, ComparisonTypes.Match)
            Case ComparisonTypes.StartsWith
                Dim val1ConvertedtoDB As String
                val1ConvertedtoDB = StringUtils.GetString(val1, "")
                Dim val2ConvertedtoDB As String
                val2ConvertedtoDB = StringUtils.GetString(val2, "")

                ' The length test stops a shorter val1 from matching, so "ab" does not start with
                ' "abc". An empty val2 compares zero characters and matches any value. The
                ' comparison uses the current culture.
                If (val1ConvertedtoDB IsNot Nothing) AndAlso (val2ConvertedtoDB IsNot Nothing) AndAlso (val1ConvertedtoDB.Length >= val2ConvertedtoDB.Length) Then
                    bOutcome = (String.Compare(val1ConvertedtoDB, 0, val2ConvertedtoDB, 0, val2ConvertedtoDB.Length, CaseInsensitive, CultureInfo.CurrentCulture) = 0)
                End If

            Case ComparisonTypes.DoesNotStartWith
                bOutcome = Not DoCompare(val1, val2, ComparisonTypes.StartsWith)
            Case ComparisonTypes.EndsWith
                Dim val1ConvertedtoDB As String
                val1ConvertedtoDB = StringUtils.GetString(val1, "")
                Dim val2ConvertedtoDB As String
                val2ConvertedtoDB = StringUtils.GetString(val2, "")

                ' Lowercasing both sides provides the case-insensitivity. EndsWith(String) is
                ' culture-sensitive, and an empty val2 always matches.
                If CaseInsensitive Then
                    val1ConvertedtoDB = val1ConvertedtoDB.ToLower
                    val2ConvertedtoDB = val2ConvertedtoDB.ToLower
                End If

                If (val1ConvertedtoDB IsNot Nothing) AndAlso (val2ConvertedtoDB IsNot Nothing) Then
                    bOutcome = val1ConvertedtoDB.EndsWith(val2ConvertedtoDB)
                End If
            Case ComparisonTypes.DoesNotEndWith
                bOutcome = Not DoCompare(val1, val2, ComparisonTypes.EndsWith)
            Case ComparisonTypes.Contains
                Dim val1ConvertedtoDB As String
                val1ConvertedtoDB = StringUtils.GetString(val1, "")
                Dim val2ConvertedtoDB As String
                val2ConvertedtoDB = StringUtils.GetString(val2, "")

                ' Same lowercasing as above. IndexOf(String) is culture-sensitive and returns 0
                ' for an empty val2, so "" is contained in every value.
                If CaseInsensitive Then
                    val1ConvertedtoDB = val1ConvertedtoDB.ToLower
                    val2ConvertedtoDB = val2ConvertedtoDB.ToLower
                End If

                If (val1ConvertedtoDB IsNot Nothing) AndAlso (val2ConvertedtoDB IsNot Nothing) AndAlso (val1ConvertedtoDB.IndexOf(val2ConvertedtoDB) >= 0) Then
                    bOutcome = (True)
                End If
            Case ComparisonTypes.DoesNotContain
                bOutcome = Not DoCompare(val1, val2, ComparisonTypes.Contains)
            Case Else
                Throw New NotImplementedException("Filter Comparison Type " & System.Enum.GetName(pComparisontype.GetType, pComparisontype) & " not implemented yet! (Trying to Compare """ & StringUtils.GetString(val1, "") & """ (" & val1.GetType.Name & ") with """ & StringUtils.GetString(val2, "") & """ (" & val2.GetType.Name & ")")
        End Select

        Return bOutcome

    End Function

    ''' <summary>
    ''' Returns the first element, or Nothing for a Nothing or empty array.
    ''' </summary>
    Public Shared Function GetFirstInArray(pObject() As Object) As Object

        If pObject IsNot Nothing AndAlso pObject.Length > 0 Then
            Return pObject(0)
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Searches pType and, because inherit is True, its base classes as well; returns Nothing when
    ''' no attribute of pAttributeType is found.
    ''' </summary>
    Public Shared Function GetFirstAttributeFrom(pType As Type, pAttributeType As Type) As Attribute

        Return CType(GetFirstInArray(pType.GetCustomAttributes(pAttributeType, True)), Attribute)

    End Function


    ''' <summary>
    ''' The Integer literal 234 widens to Decimal on return.
    ''' </summary>
    Public Shared Function TestIL() As Decimal

        Return 234

    End Function

    ''' <summary>
    ''' Matches on the first two letters, ignoring case, so "Thu", "THURSDAY" and "th" all give
    ''' Thursday. Nothing, one-character or unrecognised text gives Sunday, so a Sunday result
    ''' cannot distinguish a real Sunday from bad input.
    ''' </summary>
    Public Shared Function ConvertStringToDayOfWeek(ByVal psDay As String) As DayOfWeek

        If psDay Is Nothing OrElse psDay.Length < 2 Then Return DayOfWeek.Sunday

        Select Case psDay.Substring(0, 2).ToLower()

            Case "mo" : Return DayOfWeek.Monday
            Case "tu" : Return DayOfWeek.Tuesday
            Case "we" : Return DayOfWeek.Wednesday
            Case "th" : Return DayOfWeek.Thursday
            Case "fr" : Return DayOfWeek.Friday
            Case "sa" : Return DayOfWeek.Saturday
            Case "su" : Return DayOfWeek.Sunday

        End Select

        Return DayOfWeek.Sunday

    End Function

#Region "Date Parsing Helper Methods"

    ''' <summary>
    ''' ParseDateString Method
    ''' </summary>
    ''' <param name="psDate">Standard Date Input</param>
    ''' <returns>Date Based on Input</returns>
    Public Shared Function ParseDateString(ByVal psDate As String,
                                            ByRef pbHadError As Boolean _
                                        ) As DateTime

        'Input MMDDYYYY -- How many digits? What Format?
        '  Year only (2010)
        '  Month/Year (2 or 1) 05/2002 or 5/2002
        '  Month/Day
        '  Month/Day/Year
        '  Day only -- never
        '  Month only
        psDate = psDate.Trim()
        ' A normal conversion is tried first, and the digit-based fallback runs only when that
        ' yields the default Date. Trim runs before anything else, so a Nothing psDate throws
        ' NullReferenceException.
        Dim dtVal As Date = Conversion.CDateFromObj(psDate)
        pbHadError = False
        ' Blank input returns the default Date (Date.MinValue) with pbHadError False, the same
        ' result as an unsupported format.
        If psDate = "" Then Return Nothing

        ' After "/" and "-" are removed, the digit count picks the layout: 3 is MDD and 4 is MMDD,
        ' both in the current year; 5 is MDDYY, 7 is MDDYYYY and 8 is MMDDYYYY. Example: "52310"
        ' gives month 5, day 23, year 10, and "5/23/10" is converted. Lengths 1, 2, 6 and above 8
        ' leave the default Date with pbHadError False; pbHadError is set only when the rebuilt
        ' text fails to convert.
        If dtVal = Nothing Then

            Dim nYear As Integer = 0
            Dim nMonth As Integer = 0
            Dim nDay As Integer = 0

            psDate = psDate.Replace("/", "")
            psDate = psDate.Replace("-", "")

            If psDate.Length = 4 Then

                nMonth = Conversion.CIntFromObj(psDate.Substring(0, 2))
                nDay = Conversion.CIntFromObj(psDate.Substring(2, 2))
                nYear = Now.Year

                dtVal = Conversion.CDateFromObj(nMonth.ToString() & "/" & nDay.ToString() & "/" & nYear.ToString())

                If dtVal = Nothing Then

                    pbHadError = True

                End If
            End If

            If psDate.Length = 3 Then

                nMonth = Conversion.CIntFromObj(psDate.Substring(0, 1))
                nDay = Conversion.CIntFromObj(psDate.Substring(1, 2))
                nYear = Now.Year

                dtVal = Conversion.CDateFromObj(nMonth.ToString() & "/" & nDay.ToString() & "/" & nYear.ToString())

                If dtVal = Nothing Then

                    pbHadError = True
                End If
            End If

            If psDate.Length = 5 Then

                nMonth = Conversion.CIntFromObj(psDate.Substring(0, 1))
                nDay = Conversion.CIntFromObj(psDate.Substring(1, 2))
                nYear = Conversion.CIntFromObj(psDate.Substring(3, 2))

                dtVal = Conversion.CDateFromObj(nMonth.ToString() & "/" & nDay.ToString() & "/" & nYear.ToString())

                If dtVal = Nothing Then

                    pbHadError = True

                End If
            ElseIf psDate.Length = 7 Then

                nMonth = Conversion.CIntFromObj(psDate.Substring(0, 1))
                nDay = Conversion.CIntFromObj(psDate.Substring(1, 2))
                nYear = Conversion.CIntFromObj(psDate.Substring(3, 4))

                dtVal = Conversion.CDateFromObj(nMonth.ToString() & "/" & nDay.ToString() & "/" & nYear.ToString())

                If dtVal = Nothing Then

                    pbHadError = True

                End If
            ElseIf psDate.Length = 8 Then

                nMonth = Conversion.CIntFromObj(psDate.Substring(0, 2))
                nDay = Conversion.CIntFromObj(psDate.Substring(2, 2))
                nYear = Conversion.CIntFromObj(psDate.Substring(4, 4))

                dtVal = Conversion.CDateFromObj(nMonth.ToString() & "/" & nDay.ToString() & "/" & nYear.ToString())

                If dtVal = Nothing Then pbHadError = True
            End If
        End If

        Return dtVal

    End Function

    ''' <summary>
    ''' Returns True only when every character is a digit 0-9. An empty string has no characters and
    ''' gives True, and a Nothing psText throws. Each character is wrapped in spaces before the
    ''' search, so it must equal a whole entry; a space therefore never matches, because "   " does
    ''' not occur in the list.
    ''' </summary>
    Public Shared Function IsPlainInteger(ByVal psText As String) As Boolean

        Dim bResult As Boolean = True
        Dim sIntArray As String = " 0 1 2 3 4 5 6 7 8 9 "

        For nCount As Integer = 0 To psText.Length - 1

            If Not sIntArray.Contains(" " + psText.Substring(nCount, 1) + " ") Then

                bResult = False

                Exit For

            End If

        Next

        Return bResult

    End Function
#End Region


    'Utility function to read from one stream and write to another.
    Public Shared Sub CopyStream(source As Stream, dest As Stream)
        ' VB array bounds are inclusive, so the buffer holds 65537 bytes. Copying starts at each
        ' stream's current position, and neither stream is closed or rewound.
        Dim data() As Byte = New Byte(65536) {}
        Dim readCount As Integer
        ' The loop ends after a Read returns 0; that final pass writes zero bytes, which changes
        ' nothing.
        Do
            readCount = source.Read(data, 0, data.Length)
            dest.Write(data, 0, readCount)
        Loop While readCount <> 0
    End Sub

    ''' <summary>
    ''' Reverses the Date.MinValue default used by FilterDBNull: MinValue becomes Nothing, and any
    ''' other date is returned unchanged as a nullable value.
    ''' </summary>
    Public Shared Function ToNullableDate(ByVal pInDate As DateTime) As DateTime?

        If pInDate = DateTime.MinValue Then
            Return Nothing
        Else
            Return pInDate
        End If

    End Function


End Class
