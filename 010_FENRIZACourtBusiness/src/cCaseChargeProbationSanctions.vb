Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Constants


''' <summary>
''' Stores enticements and sanctions related to a probation
''' - Collection of cCaseChargeProbationSanction objects for tblCaseChargeProbationSanction Table
''' </summary>
''' <remarks></remarks>
<Description("Stores enticements and sanctions related to a probation - Collection of cCaseChargeProbationSanction objects for tblCaseChargeProbationSanction Table")> _
Public Class cCaseChargeProbationSanctions
    Inherits cBaseCaseChargeProbationSanctions
    ''' <summary>
    ''' Parameterless constructor with no inputs to allow for ORM architecture, DO NOT USE this in code!. Use the constructor with inputs instead!
    ''' </summary>
    ''' <remarks></remarks>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
End Class
''' <summary>
''' Stores enticements and sanctions related to a probation
''' - Individual Row Class for the tblCaseChargeProbationSanction Table
''' </summary>
''' <remarks></remarks>
<Description("Stores enticements and sanctions related to a probation - Individual Row Class for the tblCaseChargeProbationSanction Table")> _
Public Class cCaseChargeProbationSanction
    Inherits cBaseCaseChargeProbationSanction
    ''' <summary>
    ''' Parameterless constructor with no inputs to allow for ORM architecture, DO NOT USE this in code!. Use the constructor with inputs instead!
    ''' </summary>
    ''' <remarks></remarks>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    ''' <summary>
    ''' Proper name of the probation officer, looked up by ProbationOfficerID. Case parties
    ''' already held by the parent case are tried first, and the database is read only when that
    ''' gives no name. Returns an empty string when neither source yields one.
    ''' </summary>
    Public ReadOnly Property ProbationOfficerProperName As String
        Get
            Dim rv As String = String.Empty
            ' Any link of the parent chain may be Nothing, so all three are checked before
            ' CaseParties is reached.
            If (Not ParentCaseChargeProbationSanctions Is Nothing) AndAlso (Not ParentCaseChargeProbationSanctions.ParentCaseCharge Is Nothing) _
                AndAlso (Not ParentCaseChargeProbationSanctions.ParentCaseCharge.ParentCase Is Nothing) Then
                Dim CP As cCaseParty = ParentCaseChargeProbationSanctions.ParentCaseCharge.ParentCase.CaseParties.GetByPartyID(Me.ProbationOfficerID)
                If (Not CP Is Nothing) Then rv = CP.ProperName
            End If
            ' Also true when the case party was found but its proper name is empty.
            If String.IsNullOrEmpty(rv) Then
                Dim pb As New cParty(_DB_, GlobalClass)
                pb.Load(Me.ProbationOfficerID)
                ' An ID of zero or less means no party was loaded, so the name stays empty.
                If pb.ID > 0 Then rv = pb.ProperName
            End If

            Return rv
        End Get
    End Property
End Class
