Public Class cCheckDetailImages
    Inherits cBaseCheckDetailImages

#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    '!DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        '!NOTE: The Obsolete Attribute makes it so this Constructor can not be called from the code.
        MyBase.New()
    End Sub

#End Region 'Constructors

#Region "Public Functions"

    ''' <summary>
    ''' Loads the images for one check detail. A CheckDetailID of 0 or less loads nothing.
    ''' </summary>
    Public Function LoadByCheckDetailID(ByVal pCheckDetailID As Integer) As Integer
        If pCheckDetailID > 0 Then
            ' NOLOCK reads without waiting on locks, so rows from uncommitted work can be
            ' loaded.
            Dim sFCT As String = "SELECT * FROM tblCheckDetailImage WITH (NOLOCK) WHERE CheckDetailID = @CheckDetailID"
            Dim SQLcmd As System.Data.Common.DbCommand = _DB.GetCommand(sFCT)
            SQLcmd.Parameters.Add(_DB.Param("@CheckDetailID", pCheckDetailID))
            Load(SQLcmd)
            SQLcmd.Dispose()
            Return Me.Count
        End If
    End Function

#End Region 'Public Functions

End Class

Public Class cCheckDetailImage
    Inherits cBaseCheckDetailImage

#Region "Constructors"

    ''' <summary>
    ''' The parameterless constructor below is Obsolete with error set to True, so any call to
    ''' it fails to compile. This is the only usable constructor.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    '!DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead", True)>
    Public Sub New()
        '!NOTE: The Obsolete Attribute makes it so this Constructor can not be called from the code.
        MyBase.New()
    End Sub

#End Region 'Constructors

#Region "Public Functions"

    ''' <summary>
    ''' Documents whose source is this image's SourceTableID and SourceTableName. Gives an empty
    ''' collection, never Nothing, when SourceTableName is empty.
    ''' </summary>
    Public Function GetCheckDetailImageDocuments() As cDocuments
        Dim Result As New cDocuments(_DB, _GlobalClass)
        If Not String.IsNullOrEmpty(SourceTableName) Then Result.LoadBySourceTableIDSourceTableName(SourceTableID, SourceTableName)
        Return Result
    End Function

#End Region 'Public Functions

End Class
