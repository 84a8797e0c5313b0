Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

<Serializable()> _
<FENRIZATableInfo("tblCustomAlert",
              "(tblCustomAlert table has no MS_Description Extended Property)",
              FENRIZATableInfo.eClassType.Data,
              FENRIZATableInfo.eCollectionOrItem.Collection,
              ExcludeAudit:=False, ExcludeModify:=False,
              SingleClassName:="cCustomAlert",
              CollectionClassName:="cCustomAlerts",
              HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<[Description]("Collection of cCustomAlert objects for tblCustomAlert Table - " & _
    "(tblCustomAlert table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseCustomAlerts
    Inherits SharedRemoting.FENRIZABaseClassCollection(Of cCustomAlert)

#Region " Global Class "

    ''' <summary>
    ''' Holds a reference to a optional Global Class specified when 
    ''' creating the instance of this Collection Object.  If no
    ''' Global Class was specified then GlobalClass will call the Shared GlobalsShared in CourtDataLayer
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Holds a reference to a optional Global Class specified when 
    ''' creating the instance of this Collection Object.  If no
    ''' Global Class was specified then GlobalClass will call the Shared GlobalsShared in CourtDataLayer
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Create a new instance of the cBaseCustomAlerts class.
    ''' </summary>
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' Passing GlobalsShared itself stores nothing, so _GlobalClass stays Nothing and
        ' GlobalClass follows the shared object if it is later replaced.
        If Not pGlobal Is Nothing Then
            'if pGlobal is nothing then we will call 
            'the Shared GlobalsShared, so we don't store
            'it in _GlobalClass.  This check is the reason
            'we use the public GlobalClass property to retrieve
            'this info.
            If Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
        End If

        ' A Nothing database, or the shared one, is never stored in _DB_, so _DB_ keeps whatever
        ' the base constructor gave it.
        If Not pDB Is DataBaseShared Then
            If Not pDB Is Nothing Then _DB_ = pDB
        End If

        ' Init runs last, after _GlobalClass and _DB_ are assigned.
        Init()
    End Sub

    ''' <summary>
    ''' Create a new instance of the cBaseCustomAlerts class.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Init()
    End Sub

#End Region

#Region "LoadByIndexes"

   
    <IndexInfoItem("PK_tblCustomAlert", "", True, True, True, "tblCustomAlert", "CustomAlertID")> _
    <Description("Load a collection based on the PK_tblCustomAlert index on the CustomAlertID column (PRIMARY KEY)")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCustomAlertID(ByVal pCustomAlertID As Integer) As Integer

        ' NOLOCK lets the read return rows from uncommitted transactions. The ID goes in as a
        ' parameter rather than into the SQL text.
        Dim sSQL = "SELECT " & GetCSVListofDBFields() _
                & " FROM " & GetTableName _
                & " WITH (NOLOCK) WHERE CustomAlertID = @CustomAlertID"

        Dim returnValue As Integer
        ' The command is only needed until Load has run.
        Using comm As Common.DbCommand = _DB.GetCommand(sSQL)
            comm.Parameters.Add(_DB.Param("@CustomAlertID", pCustomAlertID))

            returnValue = Load(comm)
        End Using

        Return returnValue

    End Function

#End Region

#Region "GetBy FirstOrDefault  -- Based on a Unique Index Value"

    
    <Description("Get an object in this collection based on the PK_tblCustomAlert " & _
                 "index on the CustomAlertID column (PRIMARY KEY)")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCustomAlertID(ByVal pCustomAlertID As Integer) As cCustomAlert
        ' Returns Nothing when no loaded alert has this ID; if duplicates were loaded, the first
        ' one in collection order wins.
        Return ( _
                From x As cCustomAlert In Me _
                Where x.CustomAlertID = pCustomAlertID _
                ).FirstOrDefault
    End Function

#End Region


#Region " Dispose "

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' After disposal GlobalClass falls back to GlobalsShared.
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
