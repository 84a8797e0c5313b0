' Adds queries and helpers to the case-bond collection. A bond with CaseID zero or less counts as
' unassigned, and one with a positive CaseID counts as assigned. The loaders fill the collection
' through the base Load, either from parameterised SQL or from stored query text. The counters and
' finders scan whatever is currently loaded. CreateNewCaseBond builds and returns a bond but does
' not add it to the collection.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting

<Description("(tblCaseBond table has no MS_Description Extended Property) - Collection of cCaseBond objects for tblCaseBond Table")>
Public Class cCaseBonds
    Inherits cBaseCaseBonds

#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' The Obsolete attribute is a warning only, so callers of this constructor still compile.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Counters"

    ''' <summary>
    ''' Stops at the first bond with CaseID &lt;= 0. An empty collection gives False.
    ''' </summary>
    Public ReadOnly Property HasUnassignedCharges As Boolean
        Get
            For Each lo As cCaseBond In Me
                If lo.CaseID <= 0 Then Return True
            Next
            Return False
        End Get
    End Property

    ''' <summary>
    ''' For example, bonds with CaseIDs 0, 5 and -1 give a count of 2.
    ''' </summary>
    Public ReadOnly Property UnassignedCount As Integer
        Get
            Dim liCount As Integer = 0
            For Each lo As cCaseBond In Me
                If lo.CaseID <= 0 Then liCount += 1
            Next
            Return liCount
        End Get
    End Property

    ''' <summary>
    ''' Returns the first bond whose CaseChargeID matches, or Nothing if none does.
    ''' </summary>
    Public Function GetByCaseChargeID(ByVal piCaseChargeID As Integer) As cCaseBond
        For Each lo As cCaseBond In Me
            If lo.CaseChargeID = piCaseChargeID Then Return lo
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Compares bond type codes ignoring case, so "cash" matches "CASH", and exits at the first
    ''' mismatch. An empty collection returns True.
    ''' </summary>
    Public Function AllOfBondType(ByVal pcBondType As cBondType) As Boolean
        Dim retVal As Boolean = True
        Try
            For Each lo As cCaseBond In Me
                If String.Compare(lo.BondType.BondTypeCode, pcBondType.BondTypeCode, True) <> 0 Then
                    retVal = False
                    Exit For
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
        Return retVal
    End Function

#End Region ' Counters

#Region "Finders"

    ''' <summary>
    ''' IDs are gathered in a first pass and removed in a second, because removing items while a For
    ''' Each is enumerating the collection would typically throw.
    ''' </summary>
    Public Sub RemoveBondsAssignedToCases()
        Dim lcolIDsToRemove As New Collection(Of Integer)
        For Each lo As cCaseBond In Me
            If lo.CaseID > 0 Then lcolIDsToRemove.Add(lo.CaseBondID)
        Next
        For Each llngID As Integer In lcolIDsToRemove
            Remove(llngID)
        Next
    End Sub

    Public Sub LoadByBondNumberCaseID(ByVal psBondNumber As String, ByVal piCaseID As Integer)
        Try
            Dim lsSQL As String = "SELECT * FROM tblCaseBond WITH (NOLOCK) WHERE BondNumber = @BondNumber and CaseID = @CaseID"
            Using lcmd As DbCommand = _DB.GetCommand(lsSQL)
                ' A Nothing bond number is sent as an empty string, so the parameter always has a
                ' value.
                lcmd.Parameters.Add(_DB.Param("BondNumber", If(psBondNumber, String.Empty)))
                lcmd.Parameters.Add(_DB.Param("CaseID", piCaseID))
                Load(lcmd)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region ' Finders

#Region "Creators"

    Public Function CreateNewCaseBond(ByRef pcCase As cCase, ByRef pcCaseCharge As cCaseCharge, ByVal psBookingNumber As String, ByVal psBondNumber As String, ByVal pdIssueDate As DateTime, ByVal pdecBondAmount As Decimal, ByVal piBondTypeID As Integer) As cCaseBond
        Dim lcBond As cCaseBond = Nothing
        Try
            'Create the bond
            lcBond = New cCaseBond(_DB_, _GlobalClass)
            ' When pcCase is Nothing, CaseID is left unset on the new bond.
            If pcCase IsNot Nothing Then lcBond.CaseID = pcCase.CaseID
            With lcBond
                .BookingNumber = psBookingNumber
                .BondNumber = psBondNumber
                .BondTypeID = piBondTypeID
                .DateIssued = pdIssueDate
                .BondAmount = pdecBondAmount
                .CaseCharge = pcCaseCharge
                ' Every new bond starts in the status looked up by the code "NOTREADYTOPOST".
                .CurrentBondStatus = GlobalClass.BondStatuses.GetByBondStatus("NOTREADYTOPOST")
            End With
        Catch ex As Exception
            Throw
        End Try
        Return lcBond
    End Function

#End Region

    Public Sub LoadUnassignedBonds()
        ' The SQL text comes from the stored query keyed "UnassignedBondsForProgram" of type
        ' "BondManagement" and is passed to Load with no parameters.
        Dim lQuery As cQuery = GlobalClass.Queries.GetByQueryKeyQueryType("UnassignedBondsForProgram", "BondManagement")
        Load(lQuery.QueryText)
        lQuery = Nothing
    End Sub

    Public Sub LoadUnassignedBondsByBondNumber(BondNumber As String)
        ' ISNULL turns a null CaseID into 0, so bonds with no case count as unassigned, the same
        ' <= 0 rule the counters use.
        Using lcmd As DbCommand = _DB.GetCommand("SELECT * FROM tblCaseBond WITH (NOLOCK) WHERE BondNumber=@BondNumber AND ISNULL(CaseID,0)<=0")
            lcmd.Parameters.Add(_DB.Param("BondNumber", If(BondNumber, String.Empty)))
            Load(lcmd)
        End Using
    End Sub

End Class
