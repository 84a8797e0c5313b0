''' <summary>
''' Table and column names of tblRestitutionDetail for the ForeignKeyTable attributes of
''' cBaseRestitutionDetails.
''' </summary>
Public NotInheritable Class tblRestitutionDetail
	Public Const TABLE_NAME As String = "tblRestitutionDetail"
	Public Const FIELD_RestitutionDetailID As String = "RestitutionDetailID"
	Public Const FIELD_RestitutionID As String = "RestitutionID"
	Public Const FIELD_PartyID As String = "PartyID"
End Class
