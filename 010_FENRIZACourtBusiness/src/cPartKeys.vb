' Splits the description of an appeal-type lookup into keys for the first page, the progress
' docket and the certificate page, and cPartKey parses each key. Sections are separated by '|',
' and each section holds three '~'-separated fields: type, query key and a Boolean show-form flag.
' The constructor resets every property, stores the lookup and parses it at once, so assigning
' AppealTypeLookup later does not re-parse.
Imports FENRIZA.Interfaces

Public Class cPartKeys
    Public Sub New(ByVal pappealTypeLookup As cLookup)
        AppealTypeLookup = Nothing
        FirstPageKey = Nothing
        ProgressDocketKey = Nothing
        CertPageKey = Nothing
        AppealTypeLookup = pappealTypeLookup
        Parse()
    End Sub

    Public Property AppealTypeLookup() As cLookup
        Get
            Return m_AppealTypeLookup
        End Get
        Set(ByVal value As cLookup)
            m_AppealTypeLookup = value
        End Set
    End Property

    Private m_AppealTypeLookup As cLookup
    Public Property FirstPageKey() As cPartKey
        Get
            Return m_FirstPageKey
        End Get
        Set(ByVal value As cPartKey)
            m_FirstPageKey = value
        End Set
    End Property

    Private m_FirstPageKey As cPartKey
    Public Property ProgressDocketKey() As cPartKey
        Get
            Return m_ProgressDocketKey
        End Get
        Set(ByVal value As cPartKey)
            m_ProgressDocketKey = value
        End Set
    End Property

    Private m_ProgressDocketKey As cPartKey
    Public Property CertPageKey() As cPartKey
        Get
            Return m_CertPageKey
        End Get
        Set(ByVal value As cPartKey)
            m_CertPageKey = value
        End Set
    End Property

    Private m_CertPageKey As cPartKey

    Private Sub Parse()
        If AppealTypeLookup IsNot Nothing Then
            If CStr(AppealTypeLookup.UseDescription).Contains("|") Then
                Dim parts As String() = CStr(AppealTypeLookup.UseDescription).Split("|".ToCharArray, StringSplitOptions.None)
                ' Only two or three sections are used; any other count leaves every key Nothing
                ' for the fallback below. For example, 'A~Q1~True|B~Q2~False' yields first-page
                ' and progress-docket keys and leaves CertPageKey Nothing.
                If parts.Length = 2 Then
                    FirstPageKey = New cPartKey(parts(0))
                    ProgressDocketKey = New cPartKey(parts(1))
                ElseIf parts.Length = 3 Then
                    FirstPageKey = New cPartKey(parts(0))
                    ProgressDocketKey = New cPartKey(parts(1))
                    CertPageKey = New cPartKey(parts(2))
                End If
            End If
        End If
        ' When the lookup is Nothing, its description has no '|', or the section count is unused,
        ' both required keys become empty keys. cPartKey gives those the type LEGACY, and
        ' CertPageKey stays Nothing.
        If FirstPageKey Is Nothing Then
            FirstPageKey = New cPartKey("")
            ProgressDocketKey = New cPartKey("")
        End If
    End Sub



End Class

Public Class cPartKey
    Public Sub New(ByVal pkey As String)
        Type = ""
        QueryKey = ""
        ShowForm = False
        Parse(pkey)
    End Sub

    Public Property Type() As String
        Get
            Return m_Type
        End Get
        Set(ByVal value As String)
            m_Type = value
        End Set
    End Property

    Private m_Type As String
    Public Property QueryKey() As String
        Get
            Return m_QueryKey
        End Get
        Set(ByVal value As String)
            m_QueryKey = value
        End Set
    End Property

    Private m_QueryKey As String
    Public Property ShowForm() As Boolean
        Get
            Return m_ShowForm
        End Get
        Set(ByVal value As Boolean)
            m_ShowForm = value
        End Set
    End Property

    Private m_ShowForm As Boolean
    Private Sub Parse(ByVal key As String)
        ' A key is applied only when it splits on '~' into exactly three parts; otherwise the
        ' constructor's defaults of empty type, empty query key and False remain.
        If key.Length > 0 Then
            If key.Contains("~") Then
                Dim parts As String() = key.Split("~".ToCharArray)
                If (parts.Length = 3) Then
                    Type = parts(0)
                    QueryKey = parts(1)
                    Try
                        ' A third part that Convert.ToBoolean rejects, such as 'yes', sets
                        ' ShowForm to False instead of raising an error.
                        ShowForm = Convert.ToBoolean(parts(2))
                    Catch
                        ShowForm = False
                    End Try
                End If
            End If
        End If
        ' An empty key, a malformed key or one whose first part is empty all end with the type
        ' LEGACY.
        If Type.Length = 0 Then
            Type = "LEGACY"
        End If
    End Sub
End Class
