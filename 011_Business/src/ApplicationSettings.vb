Imports System.Collections.Specialized

''' <summary>
''' The application settings of tblSetting that Business.Packages and Business.Documents read by
''' 'Category.Key' (eRecord.CompareRecordedImage, eRecord.CreateNewDocketEntry, eRecord.SaveBakFiles,
''' Documents.StoreImagesInDB, Documents.ImageUNC). They are read once, through Data.ApplicationSettings
''' (keys lowercased there), on first use.
''' </summary>
Public NotInheritable Class ApplicationSettings
    Private Shared _settings As NameValueCollection = Nothing
    Private Shared ReadOnly _lock As New Object

    Private Sub New()
    End Sub

    Private Shared Function Settings() As NameValueCollection
        SyncLock _lock
            If _settings Is Nothing Then
                Using dal As New Data.ApplicationSettings(My.Settings.DBConnection)
                    _settings = dal.GetSettings()
                End Using
            End If
            Return _settings
        End SyncLock
    End Function

    ''' <summary>The setting's value; Nothing when tblSetting has no such key.</summary>
    Public Shared Function AsString(ByVal key As String) As String
        Return Settings()(key.ToLower())
    End Function

    ''' <summary>True for a value of True (any case) or a nonzero number; False when missing or anything else.</summary>
    Public Shared Function AsBoolean(ByVal key As String) As Boolean
        Dim value As String = AsString(key)
        If String.IsNullOrWhiteSpace(value) Then Return False
        Dim b As Boolean
        If Boolean.TryParse(value.Trim(), b) Then Return b
        Dim n As Integer
        Return Integer.TryParse(value.Trim(), n) AndAlso n <> 0
    End Function
End Class
