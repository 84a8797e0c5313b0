Imports FENRIZA.SharedRemoting

Public Class ConnectionStringTests

  Private Const Plain As String = "Data Source=127.0.0.1,1433;Initial Catalog=Court;User ID=court;Password=secret;"

  <Fact>
  Public Sub AnEncryptedConnectionStringIsDecryptedBeforeUse()
    ' A string that starts with *E* is treated as Encryption64 output, so ConnectionString returns
    ' the decrypted text and DatabaseName reads its Initial Catalog.
    Using db As New FENRIZADataBase("*E*" & FENRIZA.Shared.Utilities.Encryption64.Encrypt(Plain), FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
      Assert.Equal(Plain, db.ConnectionString)
      Assert.Equal("Court", db.DatabaseName())
    End Using
    Using db As New FENRIZADataBase(Plain, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
      Assert.Equal(Plain, db.GetConnectionStringFull())
    End Using
  End Sub

  <Fact>
  Public Sub TheSafeFormLeavesOutUserAndPassword()
    Using db As New FENRIZADataBase(Plain, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
      ' The safe form keeps the data source and port but leaves out the user ID and the password
      ' value.
      Dim safe As String = db.GetConnectionStringSafe()
      Assert.Contains("127.0.0.1,1433", safe)
      Assert.DoesNotContain("secret", safe)
      Assert.DoesNotContain("user id", safe.ToLowerInvariant())
    End Using
  End Sub

End Class
