' Defines an abstract collection of cJALVEVIA records for table tblJALVEVIA. It loads rows from
' the database by primary key or by citation number plus check digit, and it can find
' already-loaded items by the same keys. The constructors accept a database and a globals object
' but keep each one only when it differs from the CourtDataLayer shared instance. GlobalClass
' therefore falls back to the shared globals whenever none was stored. The load methods build a
' parameterized SELECT from the base class's field list and table name, and they dispose the
' command after Load returns or throws.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable()> _
<FENRIZATableInfo("tblJALVEVIA", _
"(tblJALVEVIA table has no MS_Description Extended Property)", _
FENRIZATableInfo.eClassType.Base, _
FENRIZATableInfo.eCollectionOrItem.Collection, _
ExcludeAudit:=False, _
ExcludeModify:=False, _
SingleClassName:="cJALVEVIA", _
CollectionClassName:="cFHPs", _
HasGlobalPointer:=True, _
IsAdminClass:=False, _
IsSettingsClass:=False)> _
<Description("Collection of cJALVEVIA objects for tblJALVEVIA Table - (tblJALVEVIA table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseFHPs
	Inherits FENRIZABaseClassCollection(Of cJALVEVIA)

#Region "Global Class Stuff"
    ''' <summary>
    ''' This holds only a non-shared cGlobal. It stays Nothing when the constructor received Nothing
    ''' or the shared instance itself.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' Nothing here means the shared globals are used, so later changes to
            ' CourtDataLayer.GlobalsShared are seen by this property.
            If _GlobalClass Is Nothing Then
                Return CourtDataLayer.GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property
#End Region

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' The globals are stored only when they are not Nothing and not the shared instance, which
        ' leaves the field Nothing in the common case.
        If pGlobal Is Nothing = False AndAlso pGlobal Is CourtDataLayer.GlobalsShared = False Then
            _GlobalClass = pGlobal
        End If
        ' The same rule applies to the database: only a non-null pDB that is not DataBaseShared is
        ' written to _DB_.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs last in this constructor, after any non-shared database or globals have been
        ' stored.
        Me.Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

	'---------------------------------------------------------------
<IndexInfoItem("PK_tblJALVEVIA", "", True, True, True, "tblJALVEVIA", "FHPID")> _
<Description("Load a collection based on the PK_tblJALVEVIA index on the FHPID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByFHPID(pFHPID As Int32) As Int32
		
        ' The key is passed as the @FHPID parameter rather than concatenated into the SQL. WITH
        ' (NOLOCK) reads without taking shared locks, so uncommitted rows may be returned.
        Dim lSQLstr As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE FHPID = @FHPID"
        Dim lDBCommand As Common.DbCommand = Me._DB.GetCommand(lSQLstr)
        lDBCommand.Parameters.Add(_DB.Param("@FHPID", pFHPID))
        ' The Finally block disposes the command even if Load throws. The returned Int32 comes
        ' straight from Load.
        Try
            Return Load(lDBCommand)
        Finally
            lDBCommand.Dispose()
        End Try
    End Function
	'---------------------------------------------------------------
<IndexInfoItem("IX_CitationNumber_CheckDigit", "", False, False, False, "tblJALVEVIA", "CitationNumber,CheckDigit")> _
<Description("Load a collection based on the IX_CitationNumber_CheckDigit index on the CitationNumber,CheckDigit columns"), Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCitationNumberCheckDigit(pCitationNumber As String, pCheckDigit As String) As Int32
		
        ' Both columns must match. The index is not unique, so several rows can load.
        Dim lSQLstr As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CitationNumber = @CitationNumber AND CheckDigit = @CheckDigit"
        Dim lDBCommand As Common.DbCommand = Me._DB.GetCommand(lSQLstr)
        lDBCommand.Parameters.Add(_DB.Param("@CitationNumber", pCitationNumber))
        lDBCommand.Parameters.Add(_DB.Param("@CheckDigit", pCheckDigit))
        Try
            Return Load(lDBCommand)
        Finally
            lDBCommand.Dispose()
        End Try
    End Function

#Region "IndexBasedGetByFunctions"

	'---------------------------------------------------------------
<Description("Get an object in this collection based on the PK_tblJALVEVIA index on the FHPID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByFHPID(pFHPID As Int32) As cJALVEVIA
		
        ' This searches only items already in the collection and does not query the database.
        Return Me.GetItemByFieldValue("FHPID", pFHPID)

    End Function

	'---------------------------------------------------------------
<Description("Get an object in this collection based on the IX_CitationNumber_CheckDigit index on the CitationNumber,CheckDigit columns"), Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCitationNumberCheckDigit(pCitationNumber As String, pCheckDigit As String) As cJALVEVIA
		
        Dim lFields As String() = {"CitationNumber", "CheckDigit"}
        Dim lValues As Object() = {pCitationNumber, pCheckDigit}

        ' Below 25 items, a direct loop compares the two properties. For example, with 10 items
        ' the first match is returned, or Nothing once the loop ends. From 25 items up,
        ' GetItemByFieldsValues searches with the paired name and value arrays.
        If Me.Count < 25 Then
            For Each lItem In Me
                If lItem.CitationNumber = pCitationNumber AndAlso _
                        lItem.CheckDigit = pCheckDigit Then
                    Return lItem
                End If
            Next
        Else
            Return Me.GetItemByFieldsValues(lFields, lValues)
        End If
        Return Nothing
    End Function


#End Region
    ''' <summary>
    ''' Base disposal runs first, and then the stored globals reference is dropped.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
