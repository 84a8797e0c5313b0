''' <summary>
''' Describes one configured action column and the record it reads.
''' </summary>
Public Class cActionColumnInfo

    Property ColName As String 'the column name in the table, could be State or CourtName
    Property GetTableName As String 'name of the main table being read, could be tblState or tblCourt
    Property GetFieldName As String 'name of the table field being read
    Property ID As Integer 'the ID number of the object being read, for example StateID or CourtID
    Property TypeName As String 'the type name of the object that is stored, for example cCase
    Property SetFieldValue As String 'if specifed, sets the field name to this value instead of reading it

    ''' <summary>
    ''' SetFieldValue defaults to an empty string.
    ''' </summary>
    Public Sub New(ByVal pcolname As String, ByVal ptablename As String, ByVal pfieldname As String, ByVal pID As Integer, Optional ByVal pSetFieldValue As String = "")
        Me.ColName = pcolname
        Me.GetTableName = ptablename
        Me.GetFieldName = pfieldname
        Me.ID = pID
        ' For example, "tblCourt" gives "FENRIZA.Court.Business.cCourt". Every "tbl" in the
        ' name is replaced, case-sensitively.
        Me.TypeName = String.Format("FENRIZA.Court.Business.{0}", GetTableName.Replace("tbl", "c"))
        Me.SetFieldValue = pSetFieldValue
    End Sub

End Class '/cActionColumnInfo
