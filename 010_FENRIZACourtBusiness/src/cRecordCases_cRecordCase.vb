''' <summary>
''' Keeps a serializable list of the cases linked to a record, each entry holding a case number,
''' case ID, primary flag, image count and optional division code. The list can drop an entry by
''' case ID or find one by case number. Each entry can be built from a case object, which copies the
''' case's identifiers and adds the division only when a lookup setting turns that on.
''' </summary>
<Serializable()> _
Public Class cRecordCases
    Inherits List(Of cRecordCase)

    Public Sub RemoveByCaseID(pID As Integer)
        Dim i As Integer
        ' Walks backwards so RemoveAt never shifts an unvisited item. It stops after the first hit
        ' from the end, so with duplicate IDs only the last-positioned entry is removed.
        For i = Me.Count - 1 To 0 Step -1
            If Me(i).CaseID = pID Then
                Me.RemoveAt(i)
                Exit For
            End If
        Next
    End Sub
    Public Function GetByCaseNumber(pcasenumber As String) As cRecordCase
        For Each recordcase As cRecordCase In Me
            ' Ignores case, so "ab-12" matches "AB-12". The first match in list order wins, and no
            ' match returns Nothing.
            If String.Compare(recordcase.CaseNumber, pcasenumber, True) = 0 Then
                Return recordcase
            End If
        Next
        Return Nothing
    End Function
End Class
<Serializable()> _
Public Class cRecordCase
    Private _CaseNumber As String = String.Empty
    Private _CaseID As Integer = Nothing
    Private _PrimaryCase As Boolean = Nothing
    Private _ImageCount As Integer = 0
    Private _division As String = String.Empty

    Public Sub New()

    End Sub
    Public Sub New(pCase As cCase, bPrimary As Boolean)
        CaseNumber = pCase.CaseNumber
        CaseID = pCase.CaseID
        PrimaryCase = bPrimary
        ' The division stays empty unless the DIV/AppealAddDivision lookup exists, its Description
        ' converts to True, and the case has a Division.
        Dim divLookup As cLookup = pCase.GlobalClass.Lookups.GetByCode("DIV", "AppealAddDivision")
        If Not divLookup Is Nothing Then
            If ElvaRo.Conversion.CBoolFromObj(divLookup.Description) Then
                If Not pCase.Division Is Nothing Then Division = pCase.Division.DivisionCode
            End If
        End If
    End Sub
    Public Property CaseNumber() As String
        Get
            Return _CaseNumber
        End Get
        Set(value As String)
            _CaseNumber = value
        End Set
    End Property

    Public Property CaseID() As Integer
        Get
            Return _CaseID
        End Get
        Set(value As Integer)
            _CaseID = value
        End Set
    End Property

    Public Property PrimaryCase() As Boolean
        Get
            Return _PrimaryCase
        End Get
        Set(value As Boolean)
            _PrimaryCase = value
        End Set
    End Property

    Public Property ImageCount() As Integer
        Get
            Return _ImageCount
        End Get
        Set(value As Integer)
            _ImageCount = value
        End Set
    End Property

    Public Property Division() As String
        Get
            Return _division
        End Get
        Set(value As String)
            _division = value
        End Set
    End Property

End Class
