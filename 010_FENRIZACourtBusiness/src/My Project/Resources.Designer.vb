Option Strict On
Option Explicit On

Imports System.Drawing
Imports System.Globalization

Namespace My.Resources

    ''' <summary>
    ''' The project's images (My.Resources): the blank and captioned signature images that reports
    ''' and documents use when a party has no stored signature, and the page that stands in for a
    ''' hidden document page. Each is a PNG under "My Project/Resources", embedded in the assembly
    ''' as FENRIZA.Court.Business.Resources.NAME.png.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        ''' <summary>Looks the images up by name (GetObject returns a new Bitmap, or Nothing for an unknown name).</summary>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New ImageResourceManager()
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property hiddenpage() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("hiddenpage"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property party_signature_blank() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("party_signature_blank"), Bitmap)
            End Get
        End Property

    End Module

    ''' <summary>Reads the PNG images embedded under FENRIZA.Court.Business.Resources.</summary>
    Friend Class ImageResourceManager
        Inherits Global.System.Resources.ResourceManager

        Private Const cPrefix As String = "FENRIZA.Court.Business.Resources."

        Public Overrides Function GetObject(ByVal name As String) As Object
            Return GetObject(name, Nothing)
        End Function

        Public Overrides Function GetObject(ByVal name As String, ByVal culture As CultureInfo) As Object
            Using s As IO.Stream = GetType(ImageResourceManager).Assembly.GetManifestResourceStream(cPrefix & name & ".png")
                If s Is Nothing Then Return Nothing
                ' The Bitmap is copied so that it does not depend on the stream, which is closed here.
                Using loaded As New Bitmap(s)
                    Return New Bitmap(loaded)
                End Using
            End Using
        End Function
    End Class

End Namespace
