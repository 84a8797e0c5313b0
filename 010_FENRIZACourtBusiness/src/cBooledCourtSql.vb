' Supplies the unfiltered SELECT over every tblBookedCourts column for the booked-court item class
' through a partial declaration; the collection's partial declaration adds no members.
Imports FENRIZA.SharedRemoting
Imports System.Data.SqlClient
Imports FENRIZA.SharedRemoting.Bases

Partial Public MustInherit Class cBaseBooledCourt
    Inherits FENRIZABaseClassItem
#Region "SQL Base String"
    Protected Overrides Function CreateBaseSelectSql() As String
        Dim sSQL As String

        ' Each bracketed column matches a DBColumn property of the item class, so a new field
        ' needs both a property there and an entry in this list.
        sSQL = "SELECT [BookedCourtsID], " & _
            "[CourtRoomID], " & _
            "[CourtDateID], " & _
            "[CreateByUserID], " & _
            "[CreateDate], " & _
            "[ModifyByUserID], " & _
            "[ModifyDate], " & _
            "[CourtTime], " & _
            "[PriorOrDepartmentID], " & _
            "[CourtAgencyID], " & _
            "[Inactive], " & _
            "[SetByUserID] " & _
            "FROM [tblBookedCourts]"

        Return (sSQL)
    End Function
#End Region

End Class

Partial Public MustInherit Class cBaseBooledCourts
    Inherits FENRIZACollectionClass(Of cBooledCourt)
    Implements IPTGCollectionBase

End Class
