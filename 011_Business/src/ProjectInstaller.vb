Imports System.ComponentModel
Imports System.Configuration.Install

Public Class ProjectInstaller

    ''' <summary>
    ''' RunInstaller(True) lets install tools create this; it registers an automatic-start
    ''' LocalSystem service.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

End Class
