''' <summary>
''' A four-part version (Major.Minor.Build.Revision) with the name of the application it belongs to,
''' as read from a database's version table. A new instance is 0.0.0.0.
''' </summary>
<Serializable()>
Public Class fenrizaVersion
    Implements IComparable(Of fenrizaVersion)

    Private _Parts As Integer() = New Integer() {0, 0, 0, 0}

    ''' <summary>Name of the application the version belongs to (e.g. "Court").</summary>
    Public Property AppName As String = ""

    Public ReadOnly Property Major As Integer
        Get
            Return _Parts(0)
        End Get
    End Property

    Public ReadOnly Property Minor As Integer
        Get
            Return _Parts(1)
        End Get
    End Property

    Public ReadOnly Property Build As Integer
        Get
            Return _Parts(2)
        End Get
    End Property

    Public ReadOnly Property Revision As Integer
        Get
            Return _Parts(3)
        End Get
    End Property

    ''' <summary>
    ''' Reads a version such as "4.12.3" or "4.12.3.1". Missing parts are 0. Blank text gives 0.0.0.0.
    ''' Text that is not a version (a part that is not a whole number, or more than four parts) throws a
    ''' FormatException and leaves the version unchanged.
    ''' </summary>
    Public Sub Parse(ByVal psVersion As String)
        Dim laParts As Integer() = New Integer() {0, 0, 0, 0}
        Dim lsVersion As String = If(psVersion, "").Trim
        If lsVersion.Length > 0 Then
            Dim laText As String() = lsVersion.Split("."c)
            If laText.Length > 4 Then Throw New FormatException("Version '" & psVersion & "' has more than four parts.")
            For i As Integer = 0 To laText.Length - 1
                If Not Integer.TryParse(laText(i).Trim, Globalization.NumberStyles.None, Globalization.CultureInfo.InvariantCulture, laParts(i)) Then
                    Throw New FormatException("Version '" & psVersion & "' is not a version number.")
                End If
            Next
        End If
        _Parts = laParts
    End Sub

    Public Function CompareTo(ByVal other As fenrizaVersion) As Integer Implements IComparable(Of fenrizaVersion).CompareTo
        If other Is Nothing Then Return 1
        For i As Integer = 0 To 3
            If _Parts(i) <> other._Parts(i) Then Return _Parts(i).CompareTo(other._Parts(i))
        Next
        Return 0
    End Function

    Public Overrides Function ToString() As String
        Return String.Join(".", _Parts)
    End Function
End Class
