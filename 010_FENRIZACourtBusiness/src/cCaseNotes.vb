' Holds a case's notes. It finds the note for a docket while respecting private-note visibility,
' dates new notes at midnight of the current date, and lists the notes the logged-in user can
' view.
Imports FENRIZA.Court.BusinessInterface
Imports FENRIZA.eRecord.Business
Imports FENRIZA.eRecord.jsonDataTypes
Imports FENRIZA.SharedRemoting.Interfaces
Imports ElvaRo.Conversion
Imports System.Collections.Generic

''' <summary>
''' (tblCaseNote table has no MS_Description Extended Property) - Collection of cCaseNote objects for tblCaseNote Table 
''' </summary>
<System.ComponentModel.Description("(tblCaseNote table has no MS_Description Extended Property) - Collection of cCaseNote objects for tblCaseNote Table")>
Public Class cCaseNotes
    Inherits cBaseCaseNotes

    Public Sub New(pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' A docketID of 0 returns Nothing without scanning. The first matching note is returned if it
    ''' is not private (ePrivateNote converts to 0) or the user can view it; a hidden private match
    ''' is skipped and the search goes on.
    ''' </summary>
    Public Function GetNote(ByVal docketID As Integer) As cCaseNote
        If docketID = 0 Then Return Nothing
        For Each n In Me
            If n.CaseDocketID = docketID Then
                If CInt16FromObj(n.ePrivateNote) = 0 OrElse n.LoggedInUserCanView Then
                    Return n
                End If
            End If
        Next
        Return Nothing
    End Function
    Public Overrides Function CreateNew() As cCaseNote
        Dim cn As cCaseNote = MyBase.CreateNew()
        ' Turns the current date from GlobalClass.Database into text, appends " 12:00:00 AM" and
        ' parses it back, so NoteDate carries no time of day.
        cn.NoteDate = CDate(CStr(GlobalClass.Database.GetCurrentDateTime.Date) & " 12:00:00 AM")
        Return cn
    End Function
    ''' <summary>
    ''' Uses the same filter as GetViewableNotesAsList but returns a Visual Basic Collection, whose
    ''' indexes start at 1.
    ''' </summary>
    Public Function GetViewableNotes() As Collection
        Dim result As New Collection
        For Each note In Me
            If note.LoggedInUserCanView Then
                result.Add(note)
            End If
        Next
        Return result
    End Function
    Public Function GetViewableNotesAsList() As List(Of cCaseNote)
        Dim result As New List(Of cCaseNote)
        For Each note In Me
            If note.LoggedInUserCanView Then
                result.Add(note)
            End If
        Next
        Return result
    End Function
End Class
