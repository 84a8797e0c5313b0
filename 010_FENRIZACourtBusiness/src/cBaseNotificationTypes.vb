Imports FENRIZA.SharedRemoting.Attributes

<Serializable()>
<FENRIZATableInfo("tblNotificationType", "Notification type admin table for  text and email notifications.", FENRIZATableInfo.eClassType.BaseClass, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cNotificationType", CollectionClassName:="cNotificationTypes", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)>
<System.ComponentModel.Description("Collection of cNotificationType objects for tblNotificationType Table - Notification type admin table for  text and email notifications.")>
Public MustInherit Class cBaseNotificationTypes
    Inherits SharedRemoting.FENRIZABaseClassCollection(Of cNotificationType)

    'MUST have an Init routine to create all the member object vars
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Falls back to the shared global whenever no instance-specific one was stored, so
            ' callers never get Nothing here unless GlobalsShared is Nothing.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass Else Return GlobalsShared
        End Get
    End Property
    'MUST have a parameterized constructor
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.new(pDB)
        If pGlobal IsNot Nothing Then
            ' The shared global is deliberately not stored, which leaves _GlobalClass as Nothing
            ' and makes the property above return GlobalsShared.
            If Not pGlobal Is GlobalsShared Then
                _GlobalClass = pGlobal
            End If
        End If
        ' Only a non-null database that differs from the shared one is kept in _DB_.
        If pDB IsNot DataBaseShared AndAlso pDB Is Nothing = False Then
            _DB_ = pDB
        End If
        Init()
    End Sub
    Public Sub New()
        'This constructor should never be called, it's here just so I can _show an error on the web if 
        'someone uses the parameterlesss constructor and tries to use a web page.
        MyBase.New()
        Init()
    End Sub
    'The following subs may or may not be needed. It all depends on if the table has columns with system collate named indexes that are unique or are the primary key.
    'All the indexes will be present in the .Item function, but only those defined as being PrimaryKey = True will be loadbly by _Key(s) here.
    '---Load any of the PK by's
    <IndexInfoItem("PK_tblNotificationType", "", True, True, True, "tblNotificationType", "NotificationTypeID")>
    <System.ComponentModel.Description("Load a collection based on the PK_tblNotificationType index on the NotificationTypeID column (PRIMARY KEY)")>
    <ComponentModel.Category("IndexBasedLoadBy")>
    Public Overridable Function LoadByNotificationTypeID(ByVal pNotificationTypeID As Integer) As Integer
        ' The ID is passed as a parameter rather than concatenated. NOLOCK lets this read return
        ' uncommitted rows.
        Dim lSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) " &
            "WHERE NotificationTypeID = @NotificationTypeID"
        Using lCMD As Common.DbCommand = _DB.GetCommand(lSQL)
            lCMD.Parameters.Add(_DB.Param("@NotificationTypeID", pNotificationTypeID))
            LoadByNotificationTypeID = Load(lCMD)
        End Using
    End Function
    '---Get any of the PK by's
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblNotificationType index on the NotificationTypeID column (PRIMARY KEY)")>
    <ComponentModel.Category("IndexBasedGetBy")>
    Public Overridable Function GetByNotificationTypeID(ByVal pNotificationTypeID As Integer) As cNotificationType
        ' Searches only objects already loaded into this collection and returns Nothing when none
        ' match; it does not query the database.
        Return (From iTmp As cNotificationType In Me
                Where iTmp.NotificationTypeID = pNotificationTypeID
                ).FirstOrDefault
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Releases the global reference after the base class has disposed.
        _GlobalClass = Nothing
    End Sub

End Class
