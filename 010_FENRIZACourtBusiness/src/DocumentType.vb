' Two document formats by declaration order: word is 0, pdf is 1.
#Region "Imports"
Imports System
Imports System.Drawing
Imports FENRIZA.SharedRemoting.Attributes
#End Region

Public Enum DocumentType
    word
    pdf
End Enum
