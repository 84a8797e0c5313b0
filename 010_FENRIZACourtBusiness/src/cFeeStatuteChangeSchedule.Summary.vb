Imports System.ComponentModel

''' <summary>
''' (tblFeeStatuteChangeSchedule table has no MS_Description Extended Property) - Collection of cFeeStatuteChangeSchedule objects for tblFeeStatuteChangeSchedule Table
''' </summary>
''' <remarks></remarks>
<Description("(tblFeeStatuteChangeSchedule table has no MS_Description Extended Property) - Collection of cFeeStatuteChangeSchedule objects for tblFeeStatuteChangeSchedule Table")>
Public Class cFeeStatuteChangeSchedules
    Inherits cBaseFeeStatuteChangeSchedules

#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    '!DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        '!NOTE: The Obsolete Attribute makes it so this Constructor can not be called from the code.
        MyBase.New()
    End Sub

#End Region 'Constructors

End Class

''' <summary>
''' (tblFeeStatuteChangeSchedule table has no MS_Description Extended Property) - Individual Row Class for the tblFeeStatuteChangeSchedule Table
''' </summary>
''' <remarks></remarks>
<Description("(tblFeeStatuteChangeSchedule table has no MS_Description Extended Property) - Individual Row Class for the tblFeeStatuteChangeSchedule Table")>
Public Class cFeeStatuteChangeSchedule
    Inherits cBaseFeeStatuteChangeSchedule

#Region "Constructors"

    ''' <summary>
    ''' Use this constructor: the database and global object passed here go to the base class.
    ''' The parameterless form below is marked Obsolete.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    '!DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        '!NOTE: The Obsolete Attribute makes it so this Constructor can not be called from the code.
        MyBase.New()
    End Sub

#End Region 'Constructors

#Region "Public Methods"

    ''' <summary>
    ''' Builds a one-line summary: the start in 12-hour MM/dd/yyyy hh:mm tt form, then "by" and
    ''' the creator's login. With neither value set, it reads "(not yet scheduled) by
    ''' (unknown)".
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim Result As String = String.Empty
        If StartDateTime > Date.MinValue Then
            ' The trailing space in the format string separates the date from "by". Trim at
            ' the end removes any spare space.
            Result &= StartDateTime.ToString("MM/dd/yyyy hh:mm tt ")
        Else
            Result &= "(not yet scheduled) "
        End If
        If CreateByUserID > 0 Then
            ' One database call for each ToString. A CreateByUserID of 0 or less skips the
            ' query.
            Result &= "by " & ElvaRo.Conversion.CStrFromObj(_DB.ExecuteScalar("SELECT UserLogin FROM tblParty WHERE PartyID = " & CreateByUserID.ToString))
        Else
            Result &= "by (unknown)"
        End If

        Return Result.Trim
    End Function

#End Region 'Public Methods

End Class
