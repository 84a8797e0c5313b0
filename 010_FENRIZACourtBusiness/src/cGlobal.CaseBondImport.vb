' cGlobal.CreateCaseBond, which the bond import of the citation data reader (050) calls for each bond record
' the jail reports as added.
Partial Public Class cGlobal

    ''' <summary>
    ''' Records a bond reported by the jail in tblCaseBond. The case is the bond's CaseID, else the case with its
    ''' case number, else the case of its booking number; with no case the bond is kept as a non-case bond under its
    ''' original case number. A bond with the same number on the same case is updated instead of added again, so a
    ''' record sent twice (newRecord True) or an update of a bond never recorded (newRecord False) ends as one row
    ''' either way. The bond amount is the total bond (the bond when no total is given), the
    ''' bond type is found by its code, and the comment names the service that imported it. Returns True once saved.
    ''' </summary>
    Public Function CreateCaseBond(ByVal bond As SydeRen.BondEntity, ByVal newRecord As Boolean, ByVal serviceName As String) As Boolean
        If bond Is Nothing OrElse String.IsNullOrWhiteSpace(bond.BondNumber) Then Return False

        Dim oCase As cCase = Nothing
        If bond.CaseID > 0 Then oCase = LoadCaseByID(bond.CaseID)
        If oCase Is Nothing Then oCase = GetCaseFromCaseNumber(bond.CaseNumber)
        If oCase Is Nothing Then oCase = GetCaseFromBookingNumber(bond.BookingNumber)
        Dim caseID As Integer = If(oCase Is Nothing, 0, oCase.CaseID)

        Dim cmd As DbCommand = Database.GetCommand("SELECT TOP 1 CaseBondID FROM tblCaseBond WITH(NOLOCK) WHERE BondNumber = @BondNumber AND CaseID = @CaseID ORDER BY CaseBondID DESC")
        cmd.Parameters.Add(Database.Param("@BondNumber", bond.BondNumber.Trim))
        cmd.Parameters.Add(Database.Param("@CaseID", caseID))
        Dim caseBondID As Integer = CIntFromObj(Database.ExecuteScalar(cmd))
        cmd.Dispose()

        Dim caseBond As New cCaseBond(Database, Me)
        If caseBondID > 0 Then
            caseBond.Load(caseBondID)
        End If

        With caseBond
            .CaseID = caseID
            .NonCase = (caseID = 0)
            .BondNumber = bond.BondNumber.Trim
            .BondAmount = If(bond.TotalBond > 0, bond.TotalBond, bond.Bond)
            If Not String.IsNullOrWhiteSpace(bond.BondStatus) Then .BondStatus = bond.BondStatus.Trim
            If Not String.IsNullOrWhiteSpace(bond.BondType) Then
                Dim code As String = bond.BondType.Trim
                Dim bondType As cBondType = BondTypes.FirstOrDefault(Function(t) String.Equals(If(t.BondTypeCode, "").Trim, code, StringComparison.CurrentCultureIgnoreCase))
                If bondType IsNot Nothing Then .BondTypeID = bondType.ID
            End If
            If Not String.IsNullOrWhiteSpace(bond.BookingNumber) Then .BookingNumber = bond.BookingNumber.Trim
            If bond.BondPosted > Date.MinValue Then .DateIssued = bond.BondPosted
            .OriginalCaseNumber = If(bond.CaseNumber, "").Trim
            .OriginalCharge = If(bond.ChargeCode, "").Trim
            If oCase IsNot Nothing AndAlso oCase.FirstDefendantID > 0 Then .DefendantPartyID = oCase.FirstDefendantID
            .DefendantName = JoinBondName(bond.LastName, bond.FirstName, bond.MiddleName, bond.Suffix)
            .DefendantCity = If(bond.City, "").Trim
            .DefendantState = If(bond.State, "").Trim
            .DefendantZip = If(bond.ZIP, "").Trim
            .DepositorName = JoinBondName(bond.DepositorLastName, bond.DepositorFirstName, bond.DepositorMiddleName, bond.DepositorSuffix)
            .DepositorCity = If(bond.DepositorCity, "").Trim
            .DepositorState = If(bond.DepositorState, "").Trim
            .DepositorZip = If(bond.DepositorZip, "").Trim
            If Not String.IsNullOrWhiteSpace(serviceName) Then .Comment = "Imported by " & serviceName.Trim
            .Save()
        End With
        Return True
    End Function

    ''' <summary>"Last, First Middle Suffix", leaving out the empty parts.</summary>
    Private Shared Function JoinBondName(ByVal lastName As String, ByVal firstName As String, ByVal middleName As String, ByVal suffix As String) As String
        Dim given As String = String.Join(" ", New String() {firstName, middleName, suffix}.Where(Function(s) Not String.IsNullOrWhiteSpace(s)).Select(Function(s) s.Trim))
        Dim last As String = If(lastName, "").Trim
        If last.Length = 0 Then Return given
        If given.Length = 0 Then Return last
        Return last & ", " & given
    End Function

End Class
