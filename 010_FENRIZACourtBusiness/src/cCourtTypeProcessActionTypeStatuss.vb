''' <summary>
'''   (tblCourtTypeProcessActionTypeStatus table has no MS_Description Extended Property) - Collection of cCourtTypeProcessActionTypeStatus objects for tblCourtTypeProcessActionTypeStatus Table
''' </summary>
''' <remarks>
''' </remarks>
<System.ComponentModel.Description("(tblCourtTypeProcessActionTypeStatus table has no MS_Description Extended Property) - Collection of cCourtTypeProcessActionTypeStatus objects for tblCourtTypeProcessActionTypeStatus Table")>
Public Class cCourtTypeProcessActionTypeStatuss
    Inherits cBaseCourtTypeProcessActionTypeStatuss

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
    ''' Returns the first loaded row whose process-action-type ID equals processActionType and whose
    ''' status code equals statusCode, or Nothing when none matches. Later duplicates are never
    ''' returned. The search runs over the items already in the collection, so only loaded rows can
    ''' be found.
    ''' </summary>
    Public Function GetCourtTypeProcessActionTypeStatus(processActionType As Integer, statusCode As String) As cCourtTypeProcessActionTypeStatus
        Return (From x In Me Where x.CourtTypeProcessActionTypeID = processActionType AndAlso x.StatusCode = statusCode).FirstOrDefault
    End Function

End Class
