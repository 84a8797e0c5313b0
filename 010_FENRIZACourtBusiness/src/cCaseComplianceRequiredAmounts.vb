Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Constants


''' <summary>
''' (tblCaseComplianceRequiredAmount table has no MS_Description Extended Property)
''' - Collection of cCaseComplianceRequiredAmount objects for tblCaseComplianceRequiredAmount Table
''' </summary>
''' <remarks></remarks>
<Description("(tblCaseComplianceRequiredAmount table has no MS_Description Extended Property) - Collection of cCaseComplianceRequiredAmount objects for tblCaseComplianceRequiredAmount Table")> _
Public Class cCaseComplianceRequiredAmounts
    Inherits cBaseCaseComplianceRequiredAmounts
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
    ''' <summary>
    ''' Sum of ReceivedAmount over every item in this collection, with no date filter; 0 when
    ''' the collection is empty.
    ''' </summary>
    Public Function AmountReceived() As Decimal
        Return Me.Sum(Function(x) x.ReceivedAmount)
    End Function
    ''' <summary>
    ''' Sums ReceivedAmount where ReceivedDate is from startdate inclusive to enddate exclusive,
    ''' time of day counted. For example, day 1 00:00 to day 8 00:00 covers seven whole days,
    ''' and a payment at 09:00 on day 8 is left out. Gives 0 when nothing falls in range,
    ''' including when enddate is not after startdate.
    ''' </summary>
    Public Function AmounttReceivedByDateRange(ByVal startdate As DateTime, ByVal enddate As DateTime) As Decimal
        Return Me.Where(Function(x) x.ReceivedDate >= startdate AndAlso x.ReceivedDate < enddate).Sum(Function(x) x.ReceivedAmount)
    End Function
End Class
''' <summary>
''' (tblCaseComplianceRequiredAmount table has no MS_Description Extended Property)
''' - Individual Row Class for the tblCaseComplianceRequiredAmount Table
''' </summary>
''' <remarks></remarks>
<Description("(tblCaseComplianceRequiredAmount table has no MS_Description Extended Property) - Individual Row Class for the tblCaseComplianceRequiredAmount Table")> _
Public Class cCaseComplianceRequiredAmount
    Inherits cBaseCaseComplianceRequiredAmount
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
    ''' A link to the parent cCaseCompliance if this item was loaded by navigating from a parent compliance
    ''' </summary>
    ''' <value>cCaseCompliance</value>
    ''' <returns>cCaseCompliance</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ParentCompliance As cCaseCompliance
        Get
            ' Nothing when this row has no parent collection, no parent item, or a parent that
            ' is not a cCaseCompliance; TryCast does not throw.
            If Not Me.ParentCollection Is Nothing AndAlso Not Me.ParentCollection.ParentItem Is Nothing Then
                Return TryCast(Me.ParentCollection.ParentItem, cCaseCompliance)
            End If
            Return Nothing
        End Get
    End Property
End Class
