' Fee groups, each of which bundles several fees so they can be added to a case together. The
' collection filters groups by court type. Each row resolves its fee list by taking the fee IDs
' from its FeeGroupFees links and looking them up in the global fee collection.
Imports FENRIZA.SharedRemoting
Imports System.Linq

#Region "cFeeGroups - collection"
<System.ComponentModel.Description("Fee group table to add multiple fee types to a case. - Collection of cFeeGroup objects for tblFeeGroup Table")> _
Public Class cFeeGroups
    Inherits cBaseFeeGroups

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ' This is a temp change for Cancel changes
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Builds a new collection of the groups whose CourtTypeID equals the given court type's ID. A
    ''' Nothing court type throws inside the Try and is rethrown as an ApplicationException that
    ''' names the object and keeps the original error.
    ''' </summary>
    Public Function GetByCourtType(ByRef pcCourtType As cCourtType) As cFeeGroups
        Dim rcFeeGroups As New cFeeGroups(_DB_, _GlobalClass)
        Try
            For Each fgp As cFeeGroup In Me
                If fgp.CourtTypeID = pcCourtType.CourtTypeID Then
                    rcFeeGroups.Add(fgp)
                End If
            Next
        Catch ex As Exception
            Throw New ApplicationException("Error Attempting to Get FeeGroups based on the court type """ & ElvaRo.Conversion.GetObjectName(pcCourtType) & """:" & ex.Message, ex)
        End Try
        Return rcFeeGroups
    End Function

End Class
#End Region

#Region "cFeeGroup - row"
<System.ComponentModel.Description("Fee group table to add multiple fee types to a case. - Individual Row Class for the tblFeeGroup Table")> _
Public Class cFeeGroup
    Inherits cBaseFeeGroup

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ' This is a temp change for Cancel changes
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
    End Sub

    ' add the FeeType Collection as a read-only property
    Private _Fees As cFees = Nothing
    ''' <summary>
    ''' Built once and cached. Linked fee IDs that are absent from GlobalClass.Fees are skipped
    ''' without error, and later changes to the links or the global fees are not reflected.
    ''' </summary>
    Public ReadOnly Property Fees() As cFees
        Get
            If _Fees Is Nothing Then
                _Fees = New cFees(_DB_, _GlobalClass)
                For Each fgfee As cFeeGroupFee In Me.FeeGroupFees
                    If GlobalClass.Fees.Contains(fgfee.FeeID) Then
                        _Fees.Add(GlobalClass.Fees(fgfee.FeeID))
                    End If
                Next
            End If
            Return _Fees
        End Get
    End Property

End Class
#End Region
