Imports System
Imports System.Data.Common
Imports System.Runtime.CompilerServices
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable()> _
<FENRIZATableInfo("tblCaseBankruptcy", "Stores case bankruptcy information.", FENRIZATableInfo.eClassType.BaseClass, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseBankruptcy", CollectionClassName:="cCaseBankruptcies", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<DescriptionAttribute("Collection of cCaseBankruptcy objects for tblCaseBankruptcy Table - Stores case bankruptcy information.")> _
Public MustInherit Class cBaseCaseBankruptcies
	Inherits FENRIZABaseClassCollection(Of cCaseBankruptcy)

	''' <summary>
	''' Holds a cGlobal only when the caller passed one that is not the shared instance; otherwise
	''' it stays Nothing and GlobalClass falls back to the shared one.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Returns the per-instance global when one was stored, else CourtDataLayer.GlobalsShared, so
    ''' callers get a non-null global whenever the shared one is set.
    ''' </summary>
    Public Overloads ReadOnly Property GlobalClass As cGlobal
		Get
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return CourtDataLayer.GlobalsShared
        End Get
    End Property
	''' <summary>
	''' The base receives pDB first; the per-instance database and global are then overridden only
	''' when they are non-null and differ from the shared instances, and Init runs last.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.new(pDB)
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDatalayer.GlobalsShared Then _GlobalClass = pGlobal
        If pDB IsNot CourtDatalayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        Call Init()
    End Sub
	''' <summary>
	''' Relies entirely on the base defaults for the database, and GlobalClass resolves to the
	''' shared global.
	''' </summary>
	Public Sub New()
		MyBase.new()
		Call Init()
	End Sub

    <IndexInfoItem("PK_tblCaseBankruptcy", "", True, True, True, "tblCaseBankruptcy", "CaseBankruptcyID")> _
    <DescriptionAttribute("Load a collection based on the PK_tblCaseBankruptcy index on the CaseBankruptcyID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> Public Overridable Function LoadByCaseBankruptcyID(ByVal pCaseBankruptcyID As Integer) As Integer
        ' Builds a parameterized SELECT over every mapped column with NOLOCK, so the read takes no
        ' shared locks and may see uncommitted rows.
        Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseBankruptcyID = @CaseBankruptcyID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sql)
        cmd.Parameters.Add(_DB.Param("@CaseBankruptcyID", pCaseBankruptcyID))
        ' Returns whatever Load reports for this command; the command is disposed after the load
        ' completes.
        LoadByCaseBankruptcyID = Load(cmd)
        cmd.Dispose()
    End Function
    <DescriptionAttribute("Get an object in this collection based on the PK_tblCaseBankruptcy index on the CaseBankruptcyID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> Public Overridable Function GetByCaseBankruptcyID(ByVal pCaseBankruptcyID As Integer) As cCaseBankruptcy
        ' Searches only items already in memory, with no database call; it gives Nothing when no
        ' item matches and the first match if several share the ID.
        Return (From x In Me Where x.CaseBankruptcyID = pCaseBankruptcyID).FirstOrDefault
    End Function

    ''' <summary>
    ''' Only a pass-through to _FKP_Case, so it stays Nothing unless a loader or caller assigns it.
    ''' </summary>
    <DescriptionAttribute("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), Category("ForeignKeyParent"), Browsable(False), ListBindable(False), Bindable(False), ForeignKeyTable("tblCaseBankruptcy", "CaseID", "tblCaseBankruptcy", "CaseID", ParentLink:=True, CascadeSave:=True)> Public Overridable Property ParentCase As cCase
		Get
			Return _FKP_Case
		End Get
        Set(value As cCase)
            _FKP_Case = value
        End Set
    End Property
    Protected _FKP_Case As cCase = Nothing

	''' <summary>
	''' The base disposes first, then the parent and global references are dropped so this
	''' collection keeps neither alive.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_FKP_Case = Nothing
        _GlobalClass = Nothing
	End Sub

End Class
