Imports System
Imports System.Collections.Generic
Imports FENRIZA.Framework

<Serializable()> _
Public Class ProgressDocketEntry
    Public Property DocketDate As Date
    Public Property DocketText As String

    ''' <summary>
    ''' The default constructor leaves DocketDate at Date.MinValue, the same marker the text-only
    ''' constructor uses, and leaves DocketText Nothing.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Copies the date and text from a case docket; passing Nothing throws NullReferenceException.
    ''' </summary>
    Public Sub New(cd As cCaseDocket)
        Me.DocketDate = cd.DocketDate
        Me.DocketText = cd.DocketText
    End Sub
    Public Sub New(pDocketText As String)
        ' Text-only entry. Date.MinValue marks it as having no docket date.
        Me.DocketDate = Date.MinValue
        Me.DocketText = pDocketText
    End Sub
End Class

''' <summary>
''' A list of entries that also carries the case number and style they belong to.
''' </summary>
<Serializable()> _
Public Class ProgressDocketEntries
    Inherits List(Of ProgressDocketEntry)
    Public Property CaseNumber As String
    Public Property CaseStyle As String

    Public Sub New()
        MyBase.New()
    End Sub

End Class
