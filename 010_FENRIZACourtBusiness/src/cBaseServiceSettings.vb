Imports System.Data.Common
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
''' <summary>
''' Abstract base collection of tblServiceSetting rows. ParentService is filled only when the
''' collection is created through cService.ServiceSettings.
''' </summary>
<Serializable(), _
 FENRIZATableInfo("tblServiceSetting", "Stores the settings or configuration for the Services defined in tblService", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cServiceSetting", CollectionClassName:="cServiceSettings", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), _
 Description("Collection of cServiceSetting objects for tblServiceSetting Table - Stores the settings or configuration for the Services defined in tblService")> _
Public MustInherit Class cBaseServiceSettings
    Inherits FENRIZABaseClassCollection(Of cServiceSetting)
#Region "Class Variables"
    Protected _GlobalClass As cGlobal = Nothing


#End Region
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same rule as the item: the globals and database are kept only when they are not Nothing and
    ''' not the shared instances.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            Me._DB_ = pDB
        End If
        Me.Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

#Region "IndexBasedLoadBy Methods"
    ''' <summary>
    ''' Load a collection based on the PK_tblServiceSetting index on the ServiceSettingID column (PRIMARY KEY)
    ''' </summary>
    ''' <remarks>See the ParentService classes table comments for the table description</remarks>
    <IndexInfoItem("PK_tblServiceSetting", "", True, True, True, "tblServiceSetting", "ServiceSettingID"), _
     Description("Load a collection based on the PK_tblServiceSetting index on the ServiceSettingID column (PRIMARY KEY)"), _
     Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByServiceSettingID(ByVal pServiceSettingID As Integer) As Integer
        Dim cmd As DbCommand
        ' Filters on the primary key, so at most one row is loaded.
        Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE ServiceSettingID = @ServiceSettingID"
        cmd = Me._DB.GetCommand(sSQL)
        cmd.Parameters.Add(Me._DB.Param("@ServiceSettingID", pServiceSettingID))
        LoadByServiceSettingID = Me.Load(cmd)
        cmd.Dispose()
    End Function

    ''' <summary>
    ''' Load a collection based on the UK_tblServiceSetting index on the ServiceID,SettingName columns
    ''' </summary>
    ''' <remarks>See the ParentService classes table comments for the table description</remarks>
    <IndexInfoItem("UK_tblServiceSetting", "", False, False, True, "tblServiceSetting", "ServiceID,SettingName"), _
     Description("Load a collection based on the UK_tblServiceSetting index on the ServiceID,SettingName columns"), _
     Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByServiceIDSettingName(ByVal pServiceID As Integer, _
                                    ByVal pSettingName As String) As Integer
        Dim cmd As DbCommand
        ' ServiceID and SettingName form a unique key, so at most one row matches. The name
        ' comparison follows the database collation.
        Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE ServiceID = @ServiceID AND SettingName = @SettingName"
        cmd = Me._DB.GetCommand(sSQL)
        cmd.Parameters.Add(Me._DB.Param("@ServiceID", pServiceID))
        cmd.Parameters.Add(Me._DB.Param("@SettingName", pSettingName))
        LoadByServiceIDSettingName = Me.Load(cmd)
        cmd.Dispose()
    End Function

#End Region
#Region "IndexBasedGetBy Methods"
    ''' <summary>
    ''' Get an object in this collection based on the PK_tblServiceSetting index on the ServiceSettingID column (PRIMARY KEY)
    ''' </summary>
    ''' <remarks>See the ParentService classes table comments for the table description</remarks>
    <Description("Get an object in this collection based on the PK_tblServiceSetting index on the ServiceSettingID column (PRIMARY KEY)"), _
        Category("IndexBasedGetBy")> _
    Public Overridable Function GetByServiceSettingID(ByVal pServiceSettingID As Integer) As cServiceSetting
        Return Me.GetItemByFieldValue("ServiceSettingID", pServiceSettingID)
    End Function

    ''' <summary>
    ''' Get an object in this collection based on the UK_tblServiceSetting index on the ServiceID,SettingName columns
    ''' </summary>
    ''' <remarks>See the ParentService classes table comments for the table description</remarks>
    <Description("Get an object in this collection based on the UK_tblServiceSetting index on the ServiceID,SettingName columns"), _
        Category("IndexBasedGetBy")> _
    Public Overridable Function GetByServiceIDSettingName(ByVal pServiceID As Integer, _
                                    ByVal pSettingName As String) As cServiceSetting
        Dim aryFields As String()
        Dim aryValues As Object()

        ' Below 25 items a linear scan is used. At 25 or more the lookup is handed to
        ' GetItemByFieldsValues.
        If Me.Count < 25 Then
            For Each NextItem As cServiceSetting In Me
                ' The VB = operator treats Nothing and an empty string as equal, so a Nothing name
                ' matches a setting whose name is empty. The first match wins.
                If NextItem.ServiceID = pServiceID AndAlso NextItem.SettingName = pSettingName Then
                    Return NextItem
                End If
            Next NextItem
        Else
            ' ReDim with an upper bound of 1 gives two slots. The field names and values must stay
            ' paired by index.
            ReDim aryFields(1)
            ReDim aryValues(1)
            aryFields(0) = "ServiceID"
            aryValues(0) = pServiceID
            aryFields(1) = "SettingName"
            aryValues(1) = pSettingName
            Return Me.GetItemByFieldsValues(aryFields, aryValues)
        End If
        ' Reached only when the small-collection scan finds no match.
        Return Nothing
    End Function

#End Region
#Region "ParentlLoadedItemPropertyBuilders for ForeignKeyParents"
    ''' <summary>
    ''' Returns a Single cService Item from tblService (Contains the external services for Benchmark, sub table tblServiceSetting contains congif settings for these services) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <ForeignKeyTable("tblServiceSetting", "ServiceID", "tblServiceSetting", "ServiceID", ParentLink:=True, CascadeSave:=True), _
      Category("ForeignKeyParent"), Bindable(False), ListBindable(False), Browsable(False), Description("Returns a Single cService Item from tblService (Contains the external services for Benchmark, sub table tblServiceSetting contains congif settings for these services) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    Public Overridable Property ParentService() As cService
        Get
            ' Nothing unless the collection was created and linked by a parent cService.
            Return Me._FKP_Service
        End Get
        Set(ByVal value As cService)
            Me._FKP_Service = value
        End Set
    End Property

#End Region
#Region "Class Variables for Child Classes and Collections"
    ''' <summary>
    ''' FKP Child Class
    ''' </summary>
    ''' <remarks>
    ''' Contains the external services for Benchmark, sub table tblServiceSetting contains congif settings for these services
    ''' Related to dbo.tblServiceSetting.ServiceID on dbo.tblService.ServiceID
    ''' </remarks>
    Protected _FKP_Service As cService = Nothing


#End Region
#Region "Dispose Item and Child Classes"
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        ' The parent reference is dropped after the base dispose, breaking the link back to the
        ' service.
        Me._FKP_Service = Nothing
        Me._GlobalClass = Nothing
    End Sub

#End Region
End Class
