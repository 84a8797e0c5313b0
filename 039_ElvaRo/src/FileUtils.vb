Imports System.Web
Imports System.IO

Public Class FileUtils

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Replace system-defined invalid characters in file names. This is necessary 
    ''' when file names coming from user input, as they may contain apostrophes,
    ''' commas, or other special characters which may otherwise cause the 
    ''' application to crash. 
    ''' </summary>
    ''' <param name="psFilename">Original filename</param>
    ''' <param name="pcReplacementCharacter">Char to replace with</param>
    ''' <returns>Sanitized filename</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetSafeFileName(ByVal psFilename As String, _
                                           Optional ByVal pcReplacementCharacter _
                                           As Char = "_"c) As String
        Dim cReplaceChar As Char = pcReplacementCharacter
        For Each c As Char In Path.GetInvalidFileNameChars
            psFilename = psFilename.Replace(c, cReplaceChar)
        Next

        Return psFilename
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Generates a random temporary filename for a file to use when generating
    ''' for the web. Since this is random, it is not necessary to clean up the file
    ''' from memory.
    ''' </summary>
    ''' <returns>A random temporary filename</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function TempFilename(Optional ByVal psExtension As String = _
                                        ".pdf", Optional ByVal psPrefix _
                                        As String = "") As String
        Dim strTemp As String = Path.GetRandomFileName.Replace(".", "")

        Return GetSafeFileName(psPrefix & strTemp & psExtension)
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Check to see if the directory exists, and if not, then create it
    ''' </summary>
    ''' <param name="DirName">Directory Name</param>
    ''' <returns>Whether the directory already existed</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function CheckDir(ByVal DirName As String) As Boolean
        If Directory.Exists(DirName) Then
            'Directory exists, 
            Return True
        Else
            'Create this directory
            Directory.CreateDirectory(DirName)
            Return False
        End If
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Generates a random temporary filename for a file to use when generating
    ''' for the web, adding subdirectory
    ''' </summary>
    ''' <returns>A random temporary filename</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetTempFilename(ByVal FileExtension As String, _
                                           Optional ByVal UserName As String = "") As String
        GetTempFilename = GetTempDir()
        CheckDir(GetTempFilename)

        GetTempFilename = GetTempFilename & IIf(UserName.Length > 0, UserName.ToLower + "_", "") & TempFilename(FileExtension)
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Get a temporary directory for this web site
    ''' </summary>
    ''' <returns>A temporary directory</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetTempDir() As String
        Return System.Environment.GetFolderPath( _
            System.Environment.SpecialFolder.LocalApplicationData) & "\tmp\"
    End Function

End Class
