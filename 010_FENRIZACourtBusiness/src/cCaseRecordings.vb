' Supplies case recording collection and row classes over generated bases. Each row also gets a
' numeric form of its text instrument number, usable for ordering.
Imports System.ComponentModel

<Description("(tblCaseRecording table has no MS_Description Extended Property) - Collection of cCaseRecording objects for tblCaseRecording Table")> _
Public Class cCaseRecordings
    Inherits cBaseCaseRecordings

    Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Sub New()
        MyBase.New()
    End Sub

End Class

<Description("(tblCaseRecording table has no MS_Description Extended Property) - Individual Row Class for the tblCaseRecording Table")> _
Public Class cCaseRecording
    Inherits cBaseCaseRecording

    Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Sub New()
        MyBase.New()
    End Sub
    'place developer overrides of class here.
#Region "custom properties- see Notes tab of all classes for these"

    Public ReadOnly Property NumericInstrumentNumber As Long
        Get
            ' 0 is also what callers see for an instrument number made only of zeros, so that case
            ' cannot be told apart from a failure.
            Dim Retval As Long = 0

            If String.IsNullOrWhiteSpace(Me.InstrumentNumber) = False Then
                ' Every non-digit character is removed before parsing. Example: "AB-00123-7"
                ' becomes "001237", giving 1237.
                Dim pattern As String = "[^0-9]"
                Dim replacement As String = String.Empty

                Dim IN1 As String = System.Text.RegularExpressions.Regex.Replace(Me.InstrumentNumber, pattern, replacement)

                If String.IsNullOrWhiteSpace(IN1) = False Then

                    ' Returns 0 when the number is blank or contains no digits. It also returns 0
                    ' when there are more digits than a Long can hold, since TryParse fails there.
                    If Long.TryParse(IN1, Retval) = False Then
                        Retval = 0
                    End If

                End If
            End If

            Return Retval
        End Get
    End Property

#End Region
End Class
