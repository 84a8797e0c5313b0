' Holiday collection and row classes. The collection overrides the lookup by date, and the rows
' add only constructors. Unlike the other classes here, the obsolete parameterless constructors
' lack the error flag, so calling them compiles with only a warning.
Imports FENRIZA.SharedRemoting
#Region "cHolidays - collection"
<System.ComponentModel.Description("(tblHoliday table has no MS_Description Extended Property) - Collection of cHoliday objects for tblHoliday Table")> _
Public Class cHolidays
    Inherits cBaseHolidays

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ' This is a temp change for Cancel changes
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Both dates are formatted as month/day/year text, so any time of day is ignored. The first
    ''' holiday on that calendar day is returned, and Nothing is returned when none matches.
    ''' </summary>
    Public Overrides Function GetByHolidayDate(pHolidayDate As Date) As cHoliday
        For Each fo As cHoliday In Me
            If fo.HolidayDate.ToString("MM/dd/yyyy") = pHolidayDate.ToString("MM/dd/yyyy") Then
                Return fo
            End If
        Next
        Return Nothing
    End Function

End Class
#End Region

#Region "cHoliday - row"
<System.ComponentModel.Description("(tblHoliday table has no MS_Description Extended Property) - Individual Row Class for the tblHoliday Table")> _
Public Class cHoliday
    Inherits cBaseHoliday

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ' This is a temp change for Cancel changes
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub

End Class
#End Region
