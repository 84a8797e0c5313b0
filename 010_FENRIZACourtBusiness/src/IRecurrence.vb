''' <summary>
''' A read-only Recurrence paired with SetRecurrence, plus a table name and ID.
''' </summary>
Public Interface IRecurrence
    ReadOnly Property Recurrence As cRecurrence
    Sub SetRecurrence(rec As cRecurrence)
    Function GetTableName() As String
    Function ID() As Integer
End Interface
