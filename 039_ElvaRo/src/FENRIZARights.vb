Imports System.ComponentModel
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Linq
Imports System.Security.Principal
Imports System.Reflection
Imports System.Security.Permissions

<Serializable()> _
Public Class FENRIZARights
    Inherits SortedList
    Implements IXmlSerializable
    ''' <summary>
    ''' Signature of the optional logging callback that a caller can attach so that the collection's
    ''' warnings reach the host's log.
    ''' </summary>
    Public Delegate Sub delegatetypeLogMessage(psMessage As String, pEx As Exception, pErrorType As TraceEventType, pShownToUser As Boolean)
    Public delegateLogMessage As delegatetypeLogMessage = Nothing

    ''' <summary>
    ''' Forwards to delegateLogMessage when one is attached. With no delegate set, the message is
    ''' silently dropped.
    ''' </summary>
    Public Sub LogMessage(psMessage As String, pEx As Exception, Optional pErrorType As TraceEventType = TraceEventType.Error, Optional pShownToUser As Boolean = False)
        If delegateLogMessage IsNot Nothing Then
            delegateLogMessage(psMessage, pEx, pErrorType, pShownToUser)
        End If
    End Sub
    Public RightToCheck As String

    Private m_RoleDescription As String = ""
    Private m_RoleID As Integer = 0
    Private m_RoleName As String = ""
    Private m_RoleActive As Boolean = True
    ''' <summary>
    ''' Cache for CourtTypeAccessList. It is filled on the first read and never rebuilt, so rights
    ''' added or loaded afterwards do not appear in it.
    ''' </summary>
    Dim courtaccess As List(Of String) = Nothing

    Public Property RoleActive As Boolean
        Get
            Return m_RoleActive
        End Get
        Set(value As Boolean)
            m_RoleActive = value
        End Set
    End Property

    ''' <summary>
    ''' The parameterless constructor is needed by XmlSerializer, which builds instances before
    ''' calling ReadXml.
    ''' </summary>
    Sub New()
        MyBase.New()
    End Sub
    Sub New(psRightName As String)
        MyBase.New()
        RightToCheck = psRightName
    End Sub
    ReadOnly Property RoleDescription As String
        Get
            Return m_RoleDescription
        End Get
    End Property
    ReadOnly Property RoleName As String
        Get
            Return m_RoleName
        End Get
    End Property
    ReadOnly Property RoleID As Integer
        Get
            Return m_RoleID
        End Get
    End Property
    ''' <summary>
    ''' Lowercases the name before the key lookup, because Add stores keys in lowercase. A Nothing
    ''' name makes ToLower throw, which is caught and reported as False.
    ''' </summary>
    Public Function Exists(psRightName As String) As Boolean
        Exists = False
        Try
            psRightName = psRightName.ToLower()
            If Me.ContainsKey(psRightName) Then Exists = True
        Catch ex As Exception
            Exists = False
        End Try
    End Function
    ''' <summary>
    ''' Returns the entry at the given position in sorted key order, not in load order. An index
    ''' outside 0 to Count-1 throws from GetByIndex.
    ''' </summary>
    Default ReadOnly Property Item(piIndex As Integer) As FENRIZARight
        Get
            Return Me.GetByIndex(piIndex)
        End Get
    End Property
    ''' <summary>
    ''' Lowercases the name to match the stored keys. It returns Nothing when the right is absent
    ''' instead of throwing, so callers must check the result.
    ''' </summary>
    Default ReadOnly Property Item(psRightName As String) As FENRIZARight
        Get
            Dim xR As FENRIZARight = Nothing
            If MyBase.ContainsKey(psRightName.ToLower()) Then
                xR = TryCast(MyBase.Item(psRightName.ToLower()), FENRIZARight)
            End If
            Return xR
        End Get
    End Property
    ''' <summary>
    ''' The key is RightName trimmed and lowercased. For a duplicate name, the first entry stays and
    ''' the new one is ignored without error. The argument is returned either way, so the result
    ''' does not show whether it was stored.
    ''' </summary>
    Public Overloads Function Add(ptRight As FENRIZARight) As FENRIZARight
        If Not Exists(ptRight.RightName.Trim().ToLower) Then
            MyBase.Add(ptRight.RightName.Trim().ToLower, ptRight)
        End If
        Return ptRight
    End Function

    ''' <summary>
    ''' Linear scan over the values in key order. It returns the first right with a matching
    ''' RightID, or Nothing if none matches.
    ''' </summary>
    Public Function GetByRightID(piRightID As Integer) As FENRIZARight
        Dim rC As FENRIZARight = Nothing
        For Each oData As FENRIZARight In Me.Values
            If oData.RightID = piRightID Then
                rC = oData
                Exit For
            End If
        Next
        Return rC
    End Function
    ''' <summary>
    ''' Reads only the first table. Each row becomes one right. The role fields are overwritten on
    ''' every row, so the last row's role data wins. The returned count includes rows whose names
    ''' were duplicates and so were skipped by Add. An empty table returns 0 and leaves the role
    ''' fields unchanged.
    ''' </summary>
    Public Function LoadFromDataset(pDS As DataSet) As Integer
        Dim iRightCount As Integer = 0
        For Each dr As DataRow In pDS.Tables(0).Rows
            Dim [oR] As New FENRIZARight
            [oR].InitFromDataRow(dr)
            Me.m_RoleDescription = [oR].RoleDescription
            Me.m_RoleID = [oR].RoleID
            Me.m_RoleName = [oR].RoleName
            Me.m_RoleActive = [oR].RoleActive
            iRightCount += 1
            Me.Add([oR])
        Next
        Return iRightCount
    End Function

    ''' <summary>
    ''' Role ID 1 always passes. Otherwise the name is looked up as given and in lowercase. A found
    ''' right yields its CanAccess. A missing one logs a warning and keeps the initial True. For
    ''' example, role 5 asking for "Reports" with no "reports" key logs "Missing Right: Reports…"
    ''' and returns True.
    ''' </summary>
    Public Function HasRight(psRightName As String) As Boolean
        HasRight = True
        If Me.RoleID = 1 Then
            HasRight = True
        Else
            If Me.Contains(psRightName) Or (Me.Contains(psRightName.ToLower())) Then
                HasRight = Me.Item(psRightName).CanAccess
            Else
                Me.LogMessage("Missing Right: " & psRightName & " in Rights Collection for role " & RoleID & " " & Me.RoleName, Nothing, TraceEventType.Warning, False)
            End If
        End If
    End Function

    Public Function CanAccess(psRightName As String) As Boolean
        CanAccess = True
        ' A missing right leaves the initial True. Otherwise the result is the right's CanAccess,
        ' which is True for any nonzero permission.
        If Me.Contains(psRightName.ToLower()) Then
            CanAccess = Me.Item(psRightName.ToLower()).CanAccess()
        End If
    End Function
    ''' <summary>
    ''' Unlike CanAccess, a missing right gives False here.
    ''' </summary>
    Public Function CanView(psRightName As String) As Boolean
        CanView = False
        If Me.Contains(psRightName.ToLower()) Then
            If Me.Item(psRightName.ToLower()).CanAccess Then
                CanView = True
            End If
        End If
    End Function
    ''' <summary>
    ''' Same test as CanAccess, except that a missing right returns False instead of True.
    ''' </summary>
    Public Function OnlyCanAccess(psRightName As String) As Boolean
        OnlyCanAccess = False
        If Me.Contains(psRightName.ToLower()) Then
            OnlyCanAccess = Me.Item(psRightName.ToLower()).CanAccess
        End If
    End Function
    ''' <summary>
    ''' A missing right counts as updatable. A present one needs a permission of at least
    ''' View_Update (2).
    ''' </summary>
    Public Function CanUpdate(psRightName As String) As Boolean
        CanUpdate = True
        If Me.Contains(psRightName.ToLower()) Then
            CanUpdate = Me.Item(psRightName.ToLower()).CanUpdate
        End If
    End Function
    ''' <summary>
    ''' Strict variant of CanUpdate: a missing right returns False.
    ''' </summary>
    Public Function OnlyCanUpdate(psRightName As String) As Boolean
        OnlyCanUpdate = False
        If Me.Contains(psRightName.ToLower()) Then
            OnlyCanUpdate = Me.Item(psRightName.ToLower()).CanUpdate
        End If
    End Function
    ''' <summary>
    ''' A missing right counts as addable. A present one needs at least View_Update_Add (3).
    ''' </summary>
    Public Function CanAdd(psRightName As String) As Boolean
        CanAdd = True
        If Me.Contains(psRightName.ToLower()) Then
            CanAdd = Me.Item(psRightName.ToLower()).CanAdd
        End If
    End Function
    ''' <summary>
    ''' A missing right counts as deletable. A present one needs View_Update_Add_Delete (4).
    ''' </summary>
    Public Function CanDelete(psRightName As String) As Boolean
        CanDelete = True
        If Me.Contains(psRightName.ToLower()) Then
            CanDelete = Me.Item(psRightName.ToLower()).CanDelete
        End If
    End Function
    ''' <summary>
    ''' True only when the right exists and its permission is exactly ViewOnly. Missing rights give
    ''' False.
    ''' </summary>
    Public Function IsRightReadOnly(psRightName As String) As Boolean
        IsRightReadOnly = False
        If Me.Contains(psRightName.ToLower()) Then
            IsRightReadOnly = Me.Item(psRightName.ToLower()).IsReadOnly
        End If
    End Function
    ''' <summary>
    ''' A missing right reports full permission. A present one returns RightPermission, which is
    ''' already raised to full for role ID 1.
    ''' </summary>
    Public Function Permission(psRightName As String) As FENRIZARight.PermissionEnum
        Permission = FENRIZARight.PermissionEnum.View_Update_Add_Delete
        If Me.Contains(psRightName.ToLower()) Then
            Permission = Me.Item(psRightName.ToLower()).RightPermission
        End If
    End Function

    ''' <summary>
    ''' Builds the list from keys beginning with "accesscourttype". It takes the text after the last
    ''' underscore and keeps it only when CanUpdate holds. For example, "accesscourttype_civil" at
    ''' View_Update adds "civil", while at ViewOnly it is skipped. A key with no underscore gives
    ''' LastIndexOf -1 + 1 = 0, so the whole key is added. The cached list itself is returned, so
    ''' changes made by callers persist.
    ''' </summary>
    ReadOnly Property CourtTypeAccessList As List(Of String)
        Get
            If courtaccess Is Nothing Then
                courtaccess = New List(Of String)
                For Each sk As String In Me.GetKeyList
                    If sk.ToLower.StartsWith("accesscourttype") Then
                        Dim i As Integer = sk.LastIndexOf("_") + 1
                        If Me.CanUpdate(sk) Then
                            courtaccess.Add(sk.Substring(i))
                        End If
                    End If
                Next
            End If
            Return courtaccess
        End Get
    End Property
    ''' <summary>
    ''' Returning Nothing is allowed for IXmlSerializable. The format is fixed by ReadXml and
    ''' WriteXml instead.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Expects the layout WriteXml produces: a sequence of item elements, each holding a key
    ''' element and a value element. The role fields and the log delegate are not restored, so
    ''' RoleID keeps its constructor value of 0.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        Dim keySerializer As XmlSerializer = New XmlSerializer(GetType(String))
        Dim valueSerializer As XmlSerializer = New XmlSerializer(GetType(FENRIZARight))

        ' The emptiness flag must be read before Read() moves past the wrapper. A self-closing
        ' wrapper means no items, so the method returns at once.
        Dim wasEmpty As Boolean = reader.IsEmptyElement
        reader.Read()

        If wasEmpty Then
            Return
        End If

        While (reader.NodeType <> XmlNodeType.EndElement)
            reader.ReadStartElement("item")

            reader.ReadStartElement("key")
            Dim k As String = DirectCast(keySerializer.Deserialize(reader), String)
            reader.ReadEndElement()

            reader.ReadStartElement("value")
            Dim v As FENRIZARight = DirectCast(valueSerializer.Deserialize(reader), FENRIZARight)
            reader.ReadEndElement()

            ' This two-argument call reaches SortedList.Add directly, bypassing the
            ' name-normalising Add. Keys are stored exactly as read, and a repeated key throws
            ' ArgumentException.
            Me.Add(k, v)

            reader.ReadEndElement()
            ' Skips whitespace so that the loop test sees the next item or the wrapper's end
            ' element.
            reader.MoveToContent()
        End While
        reader.ReadEndElement()
    End Sub

    ''' <summary>
    ''' Writes each entry in sorted key order inside the wrapper element supplied by the caller.
    ''' Role fields and the log delegate are not written.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        ' Writes the Dictionary to XML.
        Dim keySerializer As XmlSerializer = New XmlSerializer(GetType(String))
        Dim valueSerializer As XmlSerializer = New XmlSerializer(GetType(FENRIZARight))

        For Each k As String In Me.Keys
            writer.WriteStartElement("item")

            writer.WriteStartElement("key")
            keySerializer.Serialize(writer, k)
            writer.WriteEndElement()

            writer.WriteStartElement("value")
            ' Fetched through the string indexer, which lowercases the key.
            Dim value As FENRIZARight = Me(k)
            Try
                valueSerializer.Serialize(writer, value)
            Catch ex As Exception
                ' A serialization failure is rethrown as an ApplicationException. It names the
                ' value and keeps the original exception as the inner exception.
                Throw New ApplicationException("Could not serialize " & GetObjectName(value) & ": " & ex.ToString(), ex)
            End Try
            writer.WriteEndElement()

            writer.WriteEndElement()
        Next
    End Sub
End Class
<Serializable()> _
Public Class FENRIZARight

    ''' <summary>
    ''' Uses the effective permission, so for role ID 1 it shows View_Update_Add_Delete whatever
    ''' level is stored.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.RightName & ": " & Me.RightPermission.ToString()
    End Function

    Public Enum PermissionEnum_CaseAccess
        WebShowOnly = -2
        NoAccess = 0
        ViewOnly = 1
        View_Update = 2
        View_Update_Add = 3
        View_Update_Add_Delete = 4
    End Enum

    ''' <summary>
    ''' The levels are ordered, and each Can* property compares with &gt;=, so a higher level
    ''' implies every lower one. For example, View_Update_Add (3) gives CanUpdate and CanAdd but not
    ''' CanDelete.
    ''' </summary>
    Public Enum PermissionEnum
        NoAccess = 0
        ViewOnly = 1
        View_Update = 2
        View_Update_Add = 3
        View_Update_Add_Delete = 4
    End Enum

    Private m_RightID As Integer
    Private m_RightName As String
    Private m_RightDescription As String
    Private m_RightCategory As String
    Private m_RightType As String
    Private m_RightPermission As PermissionEnum
    Private m_RoleDescription As String
    Private m_RoleName As String
    Private m_RoleID As Integer
    Private m_RoleActive As Boolean

    Public Property RightID As Integer
        Get
            Return m_RightID
        End Get
        Set(value As Integer)
            m_RightID = value
        End Set
    End Property
    Public Property RightName As String
        Get
            Return m_RightName
        End Get
        Set(value As String)
            ' Trim makes a Nothing value throw. The string setters therefore need non-null input.
            m_RightName = value.Trim()
        End Set
    End Property
    Public Property RightDescription As String
        Get
            Return m_RightDescription
        End Get
        Set(value As String)
            m_RightDescription = value.Trim()
        End Set
    End Property
    Public Property RightCategory As String
        Get
            Return m_RightCategory
        End Get
        Set(value As String)
            m_RightCategory = value.Trim()
        End Set
    End Property
    Public Property RightType As String
        Get
            Return m_RightType
        End Get
        Set(value As String)
            ' Stored lowercased so that PermissionDescription can compare it with "table" exactly.
            m_RightType = value.Trim().ToLower()
        End Set
    End Property
    ''' <summary>
    ''' The getter overrides the stored level for role ID 1, but the setter still stores whatever it
    ''' is given.
    ''' </summary>
    Public Property RightPermission As PermissionEnum
        Get
            If (RoleID = 1) Then
                'roleID 1 is admin 
                Return PermissionEnum.View_Update_Add_Delete
            End If
            Return m_RightPermission
        End Get
        Set(ByVal value As PermissionEnum)
            m_RightPermission = value
        End Set
    End Property
    Public ReadOnly Property FullAccess As Boolean
        Get
            ' Reads the field, not RightPermission, so the role ID 1 override does not apply.
            ' Bitwise And with 4 is nonzero only for level 4. Levels 1, 2 and 3 each And 4 to 0.
            Return ((m_RightPermission And FENRIZARight.PermissionEnum.View_Update_Add_Delete) <> 0)
        End Get
    End Property
    Public ReadOnly Property CanAccess As Boolean
        Get
            ' Any nonzero level counts. A stored value outside the enum, such as a negative one,
            ' makes this True but CanRead False.
            Return (RightPermission <> 0)
        End Get
    End Property
    ' Can Read Access to the Right
    Public ReadOnly Property CanRead As Boolean
        Get
            Return (RightPermission > 0)
        End Get
    End Property
    Public ReadOnly Property CanUpdate As Boolean
        Get
            Return (RightPermission >= FENRIZARight.PermissionEnum.View_Update)
        End Get
    End Property
    Public ReadOnly Property CanAdd As Boolean
        Get
            Return (RightPermission >= FENRIZARight.PermissionEnum.View_Update_Add)
        End Get
    End Property
    Public ReadOnly Property CanDelete As Boolean
        Get
            Return (RightPermission >= FENRIZARight.PermissionEnum.View_Update_Add_Delete)
        End Get
    End Property
    ''' <summary>
    ''' Same threshold as CanRead.
    ''' </summary>
    Public ReadOnly Property CanExecute As Boolean
        Get
            Return (RightPermission >= FENRIZARight.PermissionEnum.ViewOnly)
        End Get
    End Property
    ''' <summary>
    ''' True for exactly level 1. Higher levels are not read-only.
    ''' </summary>
    Public ReadOnly Property IsReadOnly As Boolean
        Get
            Return (RightPermission = FENRIZARight.PermissionEnum.ViewOnly)
        End Get
    End Property
    Public ReadOnly Property NoAccess As Boolean
        Get
            Return (RightPermission = FENRIZARight.PermissionEnum.NoAccess)
        End Get
    End Property
    Public Property RoleDescription As String
        Get
            Return m_RoleDescription
        End Get
        Set(value As String)
            m_RoleDescription = value
        End Set
    End Property
    Public Property RoleName As String
        Get
            Return m_RoleName
        End Get
        Set(value As String)
            m_RoleName = value
        End Set
    End Property
    Public Property RoleID As Integer
        Get
            Return m_RoleID
        End Get
        Set(value As Integer)
            m_RoleID = value
        End Set
    End Property
    ''' <summary>
    ''' Returns True or throws FENRIZASecurityException, so a caller never receives False. The same
    ''' holds for NeedRead, NeedUpdate, NeedAdd and NeedDelete.
    ''' </summary>
    Public Function NeedAccess() As Boolean
        NeedAccess = True
        If Me.NoAccess Then
            NeedAccess = False
            Throw New FENRIZASecurityException(Me)
        End If
    End Function
    Public Function NeedRead() As Boolean
        NeedRead = True
        If Not Me.CanRead() Then
            NeedRead = False
            Throw New FENRIZASecurityException("Role " & Me.RoleName() & " needs at least Read Access to use " & Me.RightName & " (" & Me.RightDescription & ")", Me)
        End If
    End Function
    Public Function NeedUpdate() As Boolean
        NeedUpdate = True
        If Not Me.CanUpdate() Then
            NeedUpdate = False
            Throw New FENRIZASecurityException("Role " & Me.RoleName() & " needs at least Update Access to use " & Me.RightName & " (" & Me.RightDescription & ")", Me)
        End If
    End Function
    ''' <summary>
    ''' "table" rights get one of five level labels, and a level outside the enum stays "Unknown".
    ''' All other types get only "Access Denied" for level 0, or "Access Allowed" otherwise.
    ''' </summary>
    Public ReadOnly Property PermissionDescription() As String
        Get
            Dim sXTitle As String = "Unknown"
            Select Case Me.RightType
                Case "table"
                    Select Case RightPermission
                        Case FENRIZARight.PermissionEnum.NoAccess
                            sXTitle = "No Access"
                        Case FENRIZARight.PermissionEnum.ViewOnly
                            sXTitle = "Read Only Access"
                        Case FENRIZARight.PermissionEnum.View_Update
                            sXTitle = "Update and Read Access"
                        Case FENRIZARight.PermissionEnum.View_Update_Add
                            sXTitle = "Create, Update, and Read Access"
                        Case FENRIZARight.PermissionEnum.View_Update_Add_Delete
                            sXTitle = "Full Access (Delete, Create, Update, Read)"
                    End Select
                Case Else
                    If Me.RightPermission = PermissionEnum.NoAccess Then
                        sXTitle = "Access Denied"
                    Else
                        sXTitle = "Access Allowed"
                    End If
            End Select
            Return sXTitle
        End Get
    End Property
    Public Property RoleActive() As Boolean
        Get
            Return m_RoleActive
        End Get
        Set(value As Boolean)
            m_RoleActive = value
        End Set
    End Property
    ''' <summary>
    ''' Requires at least View_Update_Add (3). The exception message names the role, the right and
    ''' its description.
    ''' </summary>
    Public Function NeedAdd() As Boolean
        NeedAdd = True
        If Not Me.CanAdd() Then
            NeedAdd = False
            Throw New FENRIZASecurityException("Role " & Me.RoleName() & " needs at least Add/Create Access to use " & Me.RightName & " (" & Me.RightDescription & ")", Me)
        End If
    End Function
    ''' <summary>
    ''' Requires the full level 4, which role ID 1 always has through RightPermission.
    ''' </summary>
    Public Function NeedDelete() As Boolean
        NeedDelete = True
        If Not Me.CanDelete() Then
            NeedDelete = False
            Throw New FENRIZASecurityException("Role " & Me.RoleName() & " needs at least Delete Access to use " & Me.RightName & " (" & Me.RightDescription & ")", Me)
        End If
    End Function
    ''' <summary>
    ''' Copies one joined right/role row into this object. It reads the columns RightCategory,
    ''' RightID, RightName, RightPermission, RoleActive, RightType, RoleDescription, RoleID,
    ''' RoleName and RightDescription. A DBNull in RightID or RoleID makes Convert.ToInt32 throw.
    ''' </summary>
    Public Sub InitFromDataRow(pDR As DataRow)
        Me.RightCategory = StringUtils.GetString(pDR("RightCategory"), "")
        Me.RightID = Convert.ToInt32(pDR("RightID"))
        Me.RightName = StringUtils.GetString(pDR("RightName"), "")
        ' The type is read from the row here because Me.RightType is only assigned further down. A
        ' null permission gives full access to a "table" right. For any other type, a null
        ' permission leaves the field at 0, NoAccess.
        If IsDBNull(pDR("RightPermission")) AndAlso StringUtils.GetString(pDR("RightType"), "").ToLower = "table" Then
            Me.RightPermission = FENRIZARight.PermissionEnum.View_Update_Add_Delete
        ElseIf Not IsDBNull(pDR("RightPermission")) Then
            Me.RightPermission = pDR("RightPermission")
        End If
        Me.RoleActive = CBoolFromObj(pDR("RoleActive"))
        Me.RightType = StringUtils.GetString(pDR("RightType"), "")
        Me.RoleDescription = StringUtils.GetString(pDR("RoleDescription"), "")
        Me.RoleID = Convert.ToInt32(pDR("RoleID"))
        Me.RoleName = StringUtils.GetString(pDR("RoleName"), "")
        Me.RightDescription = StringUtils.GetString(pDR("RightDescription"), "")
    End Sub
    ''' <summary>
    ''' Parameterless constructor used by LoadFromDataset and by XmlSerializer when ReadXml
    ''' deserializes values.
    ''' </summary>
    Sub New()
    End Sub
End Class
