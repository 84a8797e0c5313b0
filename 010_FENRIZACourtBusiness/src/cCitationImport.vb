Imports System.ComponentModel
Imports System.Data
Imports System.Data.Common
Imports FENRIZA.SharedRemoting.Attributes

<Description("(tblCitationImport table has no MS_Description Extended Property) - Collection of cCitationImport objects for tblCitationImport Table")> _
Public Class cCitationImports
  Inherits cBaseCitationImports

#Region "Constructor"

  Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Sub New()
    MyBase.New()
  End Sub

#End Region

End Class

<Description("(tblCitationImport table has no MS_Description Extended Property) - Individual Row Class for the tblCitationImport Table")> _
Public Class cCitationImport
  Inherits cBaseCitationImport

#Region "Constructor"

  Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Sub New()
    MyBase.New()
  End Sub

#End Region

  ''' <summary>
  ''' Passes the fixed column name, so the concatenated SQL in SaveSignatureFile only ever names a
  ''' known column.
  ''' </summary>
  Public Sub SaveOfficerSignatureFile(ByVal officerSignature As Byte())
    Me.SaveSignatureFile(officerSignature, "OfficerSignatureFile")
  End Sub

  Public Sub SaveDefendantSignatureFile(ByVal defendantSignatureFile As Byte())
    Me.SaveSignatureFile(defendantSignatureFile, "DefendantSignatureFile")
  End Sub

  ''' <summary>
  ''' Both the column name and the current CitationImportID are concatenated into the UPDATE, and
  ''' only the image is bound; a Nothing array fails at .Length, and that failure is wrapped below.
  ''' </summary>
  Private Sub SaveSignatureFile(ByVal signatureFile As Byte(), ByVal fieldName As String)
    Try
      Using command As DbCommand = _DB.GetCommand("UPDATE tblCitationImport SET " & fieldName & " = @image" & _
                                                  " WHERE CitationImportID = " & Me.CitationImportID())

        Dim param As DbParameter = _DB.Param("@image", signatureFile, DbType.Binary)
        ' The binary parameter size is set to the array length, so the full image is sent.
        param.Size = signatureFile.Length
        param.Value = signatureFile

        command.Parameters.Add(param)
        _DB.ExecuteNonQuery(command)
      End Using
    Catch ex As Exception
      ' Any failure, including one from the database, is rethrown as ApplicationException with the
      ' original as the inner exception.
      Throw New ApplicationException("Could not save image to database: " & ex.Message, ex)
    End Try
  End Sub

  Public Function GetSignatureFile(fieldName As String) As Byte()
    Try
      ' Only the two signature columns are accepted; any other name returns Nothing before any SQL
      ' is built.
      If fieldName <> "OfficerSignatureFile" AndAlso fieldName <> "DefendantSignatureFile" Then
        Return Nothing
      End If
      Using command = _DB.GetCommand("select " & fieldName & " from tblCitationImport where CitationImportID = @CitationImportID")
        command.Parameters.Add(_DB.Param("@CitationImportID", Me.CitationImportID, System.Data.DbType.Int32))
        ' The scalar is the image column of the matching row.
        Dim imageObject As Object = _DB.ExecuteScalar(command)
        If Not IsNothing(imageObject) Then
          ' TryCast yields Nothing for a non-byte-array result such as a database null, so callers
          ' get Nothing instead of an exception.
          Return TryCast(imageObject, Byte())
        End If
      End Using
    Catch ex As Exception
      Throw New ApplicationException("Could not get image from database: " & ex.Message, ex)
    End Try
    ' Also reached when the scalar itself comes back Nothing.
    Return Nothing
  End Function

End Class
