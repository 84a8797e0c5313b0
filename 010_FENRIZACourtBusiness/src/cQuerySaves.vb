' Holds the saved entry values for a query or form report and says whether they are ready. Every
' entry must be complete, and an unsigned signature field means a signature is still required.
' Finalizing deletes the entries only when the settings ask for it.
Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("Stores Entered Values for  Queries (Primarily Form Reports) per base item - Collection of cQuerySave objects for tblQuerySave Table")> _
Public Class cQuerySaves
    Inherits cBaseQuerySaves

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

    Public ReadOnly Property IsComplete As Boolean
        Get
            ' An empty collection counts as complete.
            For Each item As cQuerySave In Me
                If Not item.IsComplete Then Return False
            Next
            Return True
        End Get
    End Property

    Public Function RequiresSignature() As Boolean
        For Each qs As cQuerySave In Me
            If String.Compare(qs.QueryField.FieldType, "signature", True) = 0 AndAlso qs.SignedDate = Nothing Then Return True
        Next

        Return False
    End Function

    Public Sub FinalizeQuerySaves()
        If GlobalClass.Settings.DeleteQuerySavesOnFinalize Then
            ' Each entry is marked with Delete(False), then one Save persists the collection.
            For Each qs As cQuerySave In Me
                qs.Delete(False)
            Next
            Save()
        End If
    End Sub
End Class
