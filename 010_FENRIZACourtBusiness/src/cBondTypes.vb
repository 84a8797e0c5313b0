Imports System.ComponentModel

<Description("(tblBondType table has no MS_Description Extended Property) - Collection of cBondType objects for tblBondType Table")> _
Public Class cBondTypes
    Inherits cBaseBondTypes

    ''' <summary>
    ''' Passes the database and global context to the base. Calling the parameterless overload
    ''' below is a compile error.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
    End Sub

    ''' <summary>
    ''' True when any bond type carries a Bond fee whose SourceTableID matches. Every type and
    ''' every fee is scanned, and an empty collection gives False.
    ''' </summary>
    Public Function IsPayBondFeeID(pFeeID As Integer) As Boolean
        For Each bt As cBondType In Me
            For Each btf As cBondTypeFee In bt.BondTypeFees
                If btf.RecordType = eMiscFeeType.Bond _
                    AndAlso btf.SourceTableID = pFeeID Then
                    Return True
                End If
            Next
        Next
        Return False
    End Function
    ''' <summary>
    ''' Same scan as IsPayBondFeeID, but it matches only ForfeitureNNotificationRealization
    ''' fees.
    ''' </summary>
    Public Function IsForfeitureRealizationFeeID(pfeeid As Integer) As Boolean
        For Each bt As cBondType In Me
            For Each btf As cBondTypeFee In bt.BondTypeFees
                If btf.RecordType = eMiscFeeType.ForfeitureNNotificationRealization _
                    AndAlso btf.SourceTableID = pfeeid Then
                    Return True
                End If
            Next
        Next
        Return False
    End Function
    '-------------------------------------------------------------------------------
    ' Date Created: 10/13/08
    ' Arguments (if any):  (None)
    ' Description: Returns the 'first' / only Bond Type added to this
    '    system by default for Out Of Case Bonds
    '-------------------------------------------------------------------------------
    Public ReadOnly Property DefaultOutOfCaseBondType() As cBondType
        Get
            ' The first flagged type in collection order wins. If none is flagged the result
            ' is Nothing, so callers must check for it.
            For Each bondtype As cBondType In Me
                If bondtype.DefaultOutOfCase Then Return bondtype
            Next
            Return Nothing
        End Get
    End Property
    '-------------------------------------------------------------------------------
    ' Date Created: 10/13/08
    ' Arguments (if any):  (None)
    ' Description: Returns the 'first' / only Bond Type added to this
    '    system by default for In Case Bonds used, but the sense we are using
    '    it here is that the In Case Bonds list isn't empty and will have had
    '    a bond type in there at some point
    '    so this usage won't have a problem
    '-------------------------------------------------------------------------------
    Public ReadOnly Property DefaultInCaseBondType(ByVal pcase As cCase) As cBondType
        Get
            For Each bondtype As cBondType In Me
                ' Evaluated for each type against the given case. The first True wins, and
                ' Nothing comes back when none match.
                If bondtype(pcase) Then Return bondtype
            Next
            Return Nothing
        End Get
    End Property

End Class
