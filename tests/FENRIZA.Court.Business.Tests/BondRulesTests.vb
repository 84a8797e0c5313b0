Imports FENRIZA.Court.Business

''' <summary>
''' Posting a bond: cCaseBond.CanPost lists, one line each, what the bond's type requires and the
''' bond still lacks (a bond number where the type issues none, the defendant's address, the
''' depositor).
''' </summary>
Public Class BondRulesTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub ABondMissingWhatItsTypeRequiresCannotBePosted()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    _srv.AddResult("FROM [tblBondStatus]", NoRowsOf(GetType(cBondStatus)))
    ' The bond type's fees are found by record type; "HoldFeeID" is record type 3, and this type has no fees.
    _srv.AddResult("FROM [tblLookup]", RowOf(GetType(cLookup), New Dictionary(Of String, Object) From {
      {"LookupID", 1}, {"LookupGroup", "BondTypeRecordType"}, {"Code", "3"}, {"Description", "HoldFeeID"}, {"Active", True}}))
    _srv.AddResult("FROM tblBondTypeFee", NoRowsOf(GetType(cBondTypeFee)))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    Dim bondType As New cBondType(g.Database, g)
    bondType.BondTypeID = 5
    bondType.RequireDefendantInfoToPost = True
    bondType.RequireDepositorInfoToPost = True
    Dim bond As New cCaseBond(g.Database, g)
    bond.BondType = bondType
    bond.DefendantName = "JOHN DOE"
    bond.DefendantAddress1 = "1 MAIN ST"
    bond.DefendantCity = "SPRINGFIELD"

    Assert.Equal("The bond number is missing." & vbLf &
                 "The defendant must have a current address." & vbLf &
                 "You must select or create a new depositor." & vbLf, bond.CanPost().ToString())
  End Sub

  <Fact>
  Public Sub CancellingARefundVoidsThisBondsCheckLinesUnlessTheCheckIsPrinted()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    Dim check = RowOf(GetType(cCheck), New Dictionary(Of String, Object) From {{"CheckID", 12}, {"CheckNumber", 1043}})
    Dim details = RowOf(GetType(cCheckDetail), New Dictionary(Of String, Object) From {{"CheckDetailID", 31}, {"CheckID", 12}, {"BondID", 8}, {"Valid", True}})
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable) From {{"FROM tblCheckDetail", details}, {"FROM [tblCheckDetail]", details}, {"FROM tblCheck ", check}, {"FROM [tblCheck]", check}})
    Dim bond As New cCaseBond(g.Database, g)
    bond.CaseBondID = 8
    bond.CheckID = 12
    bond.BondAmountAvailable = 500D
    bond.BondAmountReleased = 500D

    ' Check 1043 is printed: the funds are refunded and the refund stands.
    Dim printed = Assert.Throws(Of CourtException)(Sub() bond.CancelRefund())
    Assert.Equal("The funds have already been refunded.", printed.Message)
    Assert.Equal(12, bond.CheckID)

    ' A pending check (no number yet): this bond's line on it is made invalid and the bond's
    ' refund undone.
    check.Rows(0)("CheckNumber") = 0
    _srv.ClearCalls()
    bond.CancelRefund()
    Assert.Equal(0, bond.CheckID)
    Assert.Equal(0D, bond.BondAmountAvailable)
    Assert.Equal(0D, bond.BondAmountReleased)
    Assert.Contains(_srv.Calls, Function(c) c.Text.Contains("UPDATE tblCheckDetail SET") AndAlso Convert.ToInt32(c.Values("@Valid")) = 0 AndAlso Convert.ToInt32(c.Values("@CheckDetailID")) = 31)
  End Sub

  <Fact>
  Public Sub ASuretyBondOnACaseInTheProsecutorPhaseIsReleasedOnTheProsecutorsDecisionDate()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    ' A bond type without a post fee makes surety bonds (fee record types "PostFeeID" 1 and "HoldFeeID" 3; the type has no fees).
    Dim recordTypes = RowOf(GetType(cLookup), New Dictionary(Of String, Object) From {{"LookupID", 1}, {"LookupGroup", "BondTypeRecordType"}, {"Code", "1"}, {"Description", "PostFeeID"}, {"Active", True}})
    recordTypes.ImportRow(RowOf(GetType(cLookup), New Dictionary(Of String, Object) From {{"LookupID", 3}, {"LookupGroup", "BondTypeRecordType"}, {"Code", "3"}, {"Description", "HoldFeeID"}, {"Active", True}}).Rows(0))
    Dim statuses = RowOf(GetType(cBondStatus), New Dictionary(Of String, Object) From {{"BondStatusID", 1}, {"BondStatus", "POSTED"}})
    statuses.ImportRow(RowOf(GetType(cBondStatus), New Dictionary(Of String, Object) From {{"BondStatusID", 2}, {"BondStatus", "ESTREATUREUNPAID"}}).Rows(0))
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable) From {{"FROM [tblBondStatus]", statuses},
      {"FROM [tblLookup]", recordTypes}})
    Dim bondType As New cBondType(g.Database, g)
    bondType.BondTypeID = 5
    Dim charge As New cCaseCharge(g.Database, g)
    ' A charge with a prosecutor's statute (and none of the court) is in the prosecutor phase.
    charge.ProsecutorStatuteID = 77
    charge.ProsecutorFinalDecisionDate = New Date(2024, 4, 2)
    Dim bond As New cCaseBond(g.Database, g)
    bond.BondType = bondType
    bond.BondStatus = "POSTED"
    bond.CaseCharge = charge

    Dim field As String = "", phase As String = ""
    Assert.True(bond.SuretyBondBehavior)
    Assert.Equal(New Date(2024, 4, 2), bond.GetReleaseDate(False, field, phase))
    Assert.Equal("ProsecutorFinalDecisionDate", field)
    Assert.Equal("prosecutor", phase)
  End Sub

  <Fact>
  Public Sub ABondGivenAnotherCaseBondIDReadsThatBondsForfeitureRealizations()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable))
    Dim others = _srv.Answer
    _srv.Answer = Function(c As FakeSqlServer.SqlCall) If(c.Text.Contains("FROM tblCasebondForfeitureRealization"), RowOf(GetType(cCaseBondForfeitureRealization), New Dictionary(Of String, Object) From {{"CaseBondForfeitureRealizationID", c.Values("@CaseBondID")}, {"CaseBondID", c.Values("@CaseBondID")}}), others(c))
    Dim bond As New cCaseBond(g.Database, g)
    bond.CaseBondID = 8
    Assert.Equal(8, bond.CasebondForfeitureRealizations.Single().CaseBondID)
    ' The rows read for bond 8 are not kept for bond 9.
    bond.CaseBondID = 9
    Assert.Equal(9, bond.CasebondForfeitureRealizations.Single().CaseBondID)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class
