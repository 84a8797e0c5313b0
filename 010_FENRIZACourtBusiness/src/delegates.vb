' Callback signatures for increments, message text, printer names and stamped-image display.
#Region "imports"
Imports System.Drawing

#End Region

Public Delegate Sub Increment(ByVal pAmount As Integer)
Public Delegate Sub ChangeMessage(ByVal pMessage As String)

''' <summary>
''' Returns a System.Drawing Image, imported above, for a prompt string.
''' </summary>
Public Delegate Function GetSignatureImage(ByVal prompt As String) As Image
   Public Delegate Function GetPrinterName(ByVal printertype As String) As String
   Public Delegate Function DisplayStampedImages(ByVal cd As cCaseDocket) As Boolean
