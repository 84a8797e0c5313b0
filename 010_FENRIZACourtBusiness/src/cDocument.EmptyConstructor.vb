' The empty constructor of cDocument, which its collection (cDocuments, through FENRIZABaseClassCollection.Init)
' needs to create its rows: every other row class of the court has it, cDocument.vb has only the parameterized
' one. The eRecord service (011) loads an eRecord's documents through cDocuments.LoadByeRecordID.
Partial Public Class cDocument

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
        PreviouslyStamped = Me.ImageStamped
    End Sub

End Class
