Imports System.Data.Common

''' <summary>
''' A parsed database connection string, used to show a connection string without its credentials
''' (in error messages and logs).
''' </summary>
<Serializable()> _
Public Class ConnectionString

  Private Shared ReadOnly CredentialKeys() As String = {"password", "pwd", "user id", "uid", "user", "username", "user name"}

  Private ReadOnly _Builder As DbConnectionStringBuilder

  Private Sub New(ByVal psConnectionString As String)
    _Builder = New DbConnectionStringBuilder()
    _Builder.ConnectionString = If(psConnectionString, String.Empty)
  End Sub

  ''' <summary>Parses a connection string of the form key=value;key=value.</summary>
  Public Shared Function CreateNewConnectionString(ByVal psConnectionString As String) As ConnectionString
    Return New ConnectionString(psConnectionString)
  End Function

  ''' <summary>The value of one key ("" when it is absent); keys ignore case.</summary>
  Public Function GetValue(ByVal psKey As String) As String
    Dim loValue As Object = Nothing
    If _Builder.TryGetValue(psKey, loValue) AndAlso loValue IsNot Nothing Then
      Return loValue.ToString
    End If
    Return String.Empty
  End Function

  ''' <summary>The connection string with the user name and password keys left out.</summary>
  Public Function ToStringNoCredentials() As String
    Dim loSafe As New DbConnectionStringBuilder()
    For Each lsKey As String In _Builder.Keys
      If Array.IndexOf(CredentialKeys, lsKey.ToLowerInvariant) < 0 Then
        loSafe.Add(lsKey, _Builder(lsKey))
      End If
    Next
    Return loSafe.ConnectionString
  End Function

  Public Overrides Function ToString() As String
    Return _Builder.ConnectionString
  End Function

End Class
