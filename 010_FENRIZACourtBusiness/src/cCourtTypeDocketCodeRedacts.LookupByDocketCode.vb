''' <summary>
''' Collection of court-type docket-code redaction rows that adds a lookup by court type and docket
''' code. Its constructors pass the database connection and global context on to the base
''' collection.
''' </summary>
<System.ComponentModel.Description("(tblCourtTypeDocketCodeRedact table has no MS_Description Extended Property) - Collection of cCourtTypeDocketCodeRedact objects for tblCourtTypeDocketCodeRedact Table")>
Public Class cCourtTypeDocketCodeRedacts
    Inherits cBaseCourtTypeDocketCodeRedacts

#Region "Constructors"

    Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

	''' <summary>
	''' Scans the loaded rows in collection order and returns the first whose court type and docket
	''' code both match, or Nothing when none does, so duplicate pairs resolve to the earlier row.
	''' </summary>
	Public Function GetByCourtTypeIDAndDocketCodeID(courtTypeID As Integer, docketCodeID As Integer) As cCourtTypeDocketCodeRedact
		Return (From x As cCourtTypeDocketCodeRedact In Me Where x.CourtTypeID = courtTypeID AndAlso x.DocketCodeID = docketCodeID).FirstOrDefault
	End Function

End Class
