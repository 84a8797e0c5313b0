#Region " Option Statements "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA
Imports ElvaRo

#Region " Base Table cAutoActionFields Collection Source "

''' <summary>
'''  Collection Class for tblAutoActionField table
''' </summary>
''' <remarks></remarks>
<Serializable(), FENRIZATableInfo("tblAutoActionField", _
 "Contains information for auto-executing tasks. ", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cAutoActionField", _
    CollectionClassName:="cAutoActionFields", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), Description("Collection of cAutoActionField objects for tblAutoActionField Table - Contains information for auto-executing tasks. ")> _
Public MustInherit Class cBaseAutoActionFields
    Inherits FENRIZABaseClassCollection(Of cAutoActionField)

    ''' <summary>
    ''' Stays Nothing when the shared globals were passed in or none were given, so the GlobalClass
    ''' getter falls back to the shared instance.
    ''' </summary>
    Protected _GlobalClass As cGlobal
    Protected _FKP_Action As cAction

    ''' <summary>
    ''' With no own instance kept, this reads CourtDataLayer.GlobalsShared at each call, so a later
    ''' replacement of the shared instance is picked up.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        _GlobalClass = Nothing
        _FKP_Action = Nothing
        If Not pGlobal Is Nothing Then
            ' The shared instance itself is never stored. This leaves _GlobalClass Nothing so the
            ' getter resolves the shared globals live.
            If Not pGlobal Is CourtDataLayer.GlobalsShared Then
                _GlobalClass = pGlobal
            End If
        End If
        ' Only a database that is neither Nothing nor the shared one is kept in _DB_. The base
        ' constructor still receives pDB as given.
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
            Me._DB_ = pDB
        End If
        Call Init()
    End Sub

    ''' <summary>
    ''' Runs the implicit parameterless base constructor, so no database is handed to the base class
    ''' here.
    ''' </summary>
    Public Sub New()
        _GlobalClass = Nothing
        _FKP_Action = Nothing
        Call Init()
    End Sub

#Region " Loaders By Index "

#Region " Load By Primary Key Index "

    ''' <summary>
    ''' Load a collection based on the PK_tblAutoActionField index on the AutoActionFieldID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pAutoActionFieldID">return objects with AutoActionFieldID equal to this value</param>
    ''' <remarks></remarks>
    <IndexInfoItem("PK_tblAutoActionField", "", True, True, True, "tblAutoActionField", "AutoActionFieldID"), _
        Category("IndexBasedLoadBy"), _
        Description("Load a collection based on the PK_tblAutoActionField index on the AutoActionFieldID column (PRIMARY KEY)")> _
    Public Overridable Function LoadByAutoActionFieldID(ByVal pAutoActionFieldID As Int32) As Integer
        Dim sSQL As String
        Dim myCommand As System.Data.Common.DbCommand
        ' NOLOCK reads without taking shared locks, so rows from uncommitted transactions can be
        ' returned. The ID is sent as a parameter, never concatenated into the SQL text.
        sSQL = "SELECT " & Me.GetCSVListofDBFields & " FROM " & GetTableName & " WITH (NOLOCK) WHERE AutoActionFieldID = @AutoActionFieldID"
        myCommand = _DB.GetCommand(sSQL)
        Try
            myCommand.Parameters.Add(_DB.Param("@AutoActionFieldID", pAutoActionFieldID))
            ' The function returns whatever Load reports for this command. The command is disposed
            ' only after Load has finished with it.
            LoadByAutoActionFieldID = Load(myCommand)
        Finally
            myCommand.Dispose()
        End Try
    End Function

#End Region

#End Region '/ Loaders By Index

#Region " GetBy/FindBy Methods By Index "

#Region " GetByAutoActionFieldID "

    ''' <summary>
    ''' Get an object in this collection based on the PK_tblAutoActionField index on the AutoActionFieldID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pAutoActionFieldID">return objects with AutoActionFieldID equal to this value</param>
    ''' <remarks>This will return a cAutoActionField object reference or Nothing if not found.</remarks>
    <Category("IndexBasedGetBy"), _
    Description("Get an object in this collection based on the PK_tblAutoActionField index on the AutoActionFieldID column (PRIMARY KEY)")> _
    Public Overridable Function GetByAutoActionFieldID(ByVal pAutoActionFieldID As Int32) As cAutoActionField
        ' Searches only items already loaded into this collection and never queries the database.
        ' Returns the first match, or Nothing when no loaded item has this ID.
        Return (From x As cAutoActionField In Me Where x.AutoActionFieldID = pAutoActionFieldID).FirstOrDefault()
    End Function

#End Region

#End Region '/ GetBy/FindBy Methods By Index

#Region " Foreign Keys "

    ''' <summary>
    '''	cAction For tblAutoActionField.ActionID - set when this collection was sub-loaded by a cAction object.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Description("Returns a Single cAction Item from tblAction (TblAction is used to configure actions that are available for case lists within Benchmark.  The Description will be the text displayed in the List Actions drop down after opening a case list.  Actions taken by the list action selected are configured in tblActionTask.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
        ForeignKeyTable("tblAutoActionField", "ActionID", "tblAutoActionField", "ActionID", ParentLink:=True, CascadeSave:=True), _
        ComponentModel.Bindable(False), ComponentModel.ListBindable(False), ComponentModel.Browsable(False), Category("ForeignKeyParent")> _
    Public Overridable Property ParentAction() As cAction
        Get
            ' Nothing unless a parent cAction assigned itself while sub-loading this collection.
            Return _FKP_Action
        End Get
        Set(ByVal value As cAction)
            _FKP_Action = value
        End Set
    End Property

#End Region '/ Foreign Keys

#Region "Dispose Overrides"

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal runs first, while the parent and global references are still set.
        MyBase.Dispose(disposing)
        _FKP_Action = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

End Class '/ cBaseAutoActionFields

#End Region '/ Base Table cAutoActionFields Collection Source
