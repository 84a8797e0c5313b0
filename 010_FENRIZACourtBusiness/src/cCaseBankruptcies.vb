Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
''' -----------------------------------------------------------------------------
''' Project	 : CourtDataLayer
''' Class	 : cCaseBankruptcies
''' -----------------------------------------------------------------------------
''' <summary>
''' Stores case bankruptcy information. - Collection of cCaseBankruptcy objects for tblCaseBankruptcy Table
''' </summary>
''' <history>
''' 	[Administrator]	10/2/2009	Created
''' </history>
''' <CodeTemplate>Table_Collection</CodeTemplate>
<System.ComponentModel.Description("Stores case bankruptcy information. - Collection of cCaseBankruptcy objects for tblCaseBankruptcy Table")> _
Public Class cCaseBankruptcies
    Inherits cBaseCaseBankruptcies
#Region " Class Definition "
    ''' <summary>
    ''' Use this constructor. The parameterless one is marked as failing on the web.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region
#Region "Other User Created Declarations"
    ''' <summary>
    ''' Sum of day difference between BankruptcyFileDate (Placed in with the judicial system.) and BankruptcyReliefOfStayDate (Effective Begin Date of the Bankruptcy.) for all bankruptcies that have both dates set.
    ''' </summary>
    ''' <history>
    ''' 	[Administrator]	2/20/2015	Created
    ''' </history>
    Public ReadOnly Property BankruptcyDateSum() As Integer
        Get
            ' Returns 0 for an empty collection or when no item has both dates set.
            BankruptcyDateSum = 0
            If Count() > 0 Then
                ' Date.MinValue marks an unset date, so items missing either date are left out of
                ' the sum.
                Dim tBanks As IEnumerable(Of cCaseBankruptcy) = Me.Where(Function(x) x.BankruptcyFileDate <> Date.MinValue AndAlso x.BankruptcyReliefOfStayDate <> Date.MinValue)
                If Not tBanks Is Nothing AndAlso tBanks.Count > 0 Then
                    ' Counts days from filing to relief of stay, e.g. 1 March to 11 March adds 10.
                    ' A relief date before the filing date adds a negative count.
                    Return tBanks.Sum(Function(x) DateDiff(DateInterval.Day, x.BankruptcyFileDate, x.BankruptcyReliefOfStayDate))
                End If
            End If
        End Get
    End Property
#End Region
End Class
