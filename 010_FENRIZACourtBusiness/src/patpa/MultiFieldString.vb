Namespace patpa
    ''' <summary>
    ''' Text of a multi-part report field (name, address lines...): one part per line. Built by
    ''' cPartyRecusal.CourtNameAndAddress; its text is the parts joined by new lines.
    ''' </summary>
    Public Class MultiFieldString
        Private ReadOnly _text As String

        Public Sub New(ByVal pText As String)
            _text = If(pText, String.Empty)
        End Sub

        ''' <summary>The parts of the field, one per line, without the empty last line.</summary>
        Public ReadOnly Property Parts As String()
            Get
                Return _text.TrimEnd(ControlChars.Cr, ControlChars.Lf).Split(New String() {ControlChars.NewLine, ControlChars.Lf}, StringSplitOptions.None)
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return _text
        End Function
    End Class
End Namespace
