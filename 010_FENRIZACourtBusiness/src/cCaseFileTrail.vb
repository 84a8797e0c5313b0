' Covers the movement of physical case files. A collection loads one case's movement rows newest
' first, and the row class turns its from and to location IDs into location objects from the
' global location list.
Imports FENRIZA.eRecord.Business
Imports FENRIZA.eRecord.jsonDataTypes

''' <summary>
''' Table keeps track of the movement of the physical case files. - Collection of cCaseFileTrail objects for tblCaseFileTrail Table 
''' </summary>
<System.ComponentModel.Description("Table keeps track of the movement of the physical case files. - Collection of cCaseFileTrail objects for tblCaseFileTrail Table")>
Public Class cCaseFileTrails
    Inherits cBaseCaseFileTrails

    Public Sub New(pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Reads rows for one case WITH (NOLOCK), ordered by CreateDate descending; rows with the same
    ''' CreateDate are ordered by CaseFileTrailID descending. The integer ID is written straight
    ''' into the SQL text.
    ''' </summary>
    Public Overloads Sub Load(ByVal caseId As Integer)
        MyBase.Load("SELECT * from " + Me.GetTableName + " WITH (NOLOCK) WHERE CaseID = " + caseId.ToString + " ORDER BY CreateDate DESC,CaseFileTrailID Desc")
    End Sub

End Class

''' <summary>
''' Table keeps track of the movement of the physical case files. - Individual Row Class for the tblCaseFileTrail Table
''' </summary>
<System.ComponentModel.Description("Table keeps track of the movement of the physical case files. - Individual Row Class for the tblCaseFileTrail Table")>
Public Class cCaseFileTrail
    Inherits cBaseCaseFileTrail

    Public Sub New(pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Returns Nothing for an ID of 0 or less. Otherwise it returns whatever
    ''' GetByCodeLookupGroup-style lookup GetByCaseFileLocationID finds in
    ''' GlobalClass.CaseFileLocations.
    ''' </summary>
    Public ReadOnly Property FromCaseLocation As cCaseFileLocation
        Get
            If FromCaseFileLocationID > 0 Then
                Return GlobalClass.CaseFileLocations.GetByCaseFileLocationID(FromCaseFileLocationID)
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Same rule as FromCaseLocation, applied to ToCaseFileLocationID.
    ''' </summary>
    Public ReadOnly Property ToLocation As cCaseFileLocation
        Get
            If ToCaseFileLocationID > 0 Then
                Return GlobalClass.CaseFileLocations.GetByCaseFileLocationID(ToCaseFileLocationID)
            End If
            Return Nothing
        End Get
    End Property
End Class
