' Members of cCase and cCaseBond that their callers use:
' the predicates CopyCase filters bonds and dockets with, the bond constructor RelatedBonds uses
' and cCase's IPurgeItem.CourtTypeID.

Partial Public Class cCase

    ''' <summary>Picks the bonds that follow a charge when the charge is copied to another case.</summary>
    Public Class cBondsMovePredicate
        Private ReadOnly _caseChargeID As Integer

        ''' <param name="pCaseChargeID">The charge being copied.</param>
        Public Sub New(ByVal pCaseChargeID As Integer)
            _caseChargeID = pCaseChargeID
        End Sub

        ''' <summary>True for a bond posted on the charge being copied.</summary>
        Public Function CanMoveBond(ByVal pBond As cCaseBond) As Boolean
            Return pBond IsNot Nothing AndAlso pBond.CaseChargeID = _caseChargeID
        End Function
    End Class

    ''' <summary>IPurgeItem.CourtTypeID is the case's court type.</summary>
    Private Property IPurgeItem_CourtTypeID As Integer Implements IPurgeItem.CourtTypeID
        Get
            Return CourtTypeID
        End Get
        Set(ByVal value As Integer)
            CourtTypeID = value
        End Set
    End Property

End Class

''' <summary>Holds the docket being copied while CopyCase looks for the copied bond it was posted for.</summary>
Public Class cDocketPredicate
    Public docket As cCaseDocket

    Public Sub New(ByVal pDocket As cCaseDocket)
        docket = pDocket
    End Sub

    ''' <summary>True for the bond whose posting docket is the current docket.</summary>
    Public Function BondPostDocketMatch(ByVal pBond As cCaseBond) As Boolean
        Return docket IsNot Nothing AndAlso pBond IsNot Nothing AndAlso pBond.PostCaseDocketID = docket.CaseDocketID
    End Function
End Class

Partial Public Class cCaseBond
    ''' <summary>The bond with this ID, loaded for the given case.</summary>
    Public Sub New(ByVal pCaseBondID As Integer, ByVal pCase As cCase, ByVal pGlobal As cGlobal)
        Me.New(pGlobal.Database, pGlobal)
        If pCaseBondID > 0 Then Me.Load(pCaseBondID)
    End Sub
End Class
