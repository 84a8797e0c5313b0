' Holds the working amounts for one fee disbursement during a fee calculation, and clamps them to
' bounds read from that disbursement's custom calculation text. cFeeCalcDisb wraps a
' cFeeDisbursement and copies its MasterGLID when constructed. Callers set CalculatedAmount and
' DisburseAmount, then call SetMinMax, which reads the disbursement's lazily parsed
' cFeeCalcMinMax. cFeeCalcCounts is a sorted list of cFeeCalcCount tallies keyed by integer, each
' holding a total and a processed count.
Imports System.Collections.Generic
Imports System.Linq


#Region "cFeeCalcDisb"
Public Class cFeeCalcDisb
    Implements IDisposable


    Public Property FeeDisb As cFeeDisbursement
    Public Property CalculatedAmount As Decimal
    Public Property DisburseAmount As Decimal
    Public Property CaseFeeDisbursementID As Integer
    Public Property MasterGLID As Integer = 0

    ''' <summary>
    ''' pfd must not be Nothing, because its MasterGLID is read at once; the Nothing check in
    ''' SetMinMax only matters after Dispose has cleared FeeDisb.
    ''' </summary>
    Public Sub New(pfd As cFeeDisbursement, Optional pcasefeedisbursementID As Integer = 0)
        Me.FeeDisb = pfd
        CaseFeeDisbursementID = pcasefeedisbursementID
        MasterGLID = pfd.MasterGLID
    End Sub
    ''' <summary>
    ''' A bound of zero or less counts as unset, so the -1 defaults leave both amounts alone. Each
    ''' amount is clamped on its own. For example, with Min 5 and Max 50, a CalculatedAmount of 3
    ''' becomes 5 and a DisburseAmount of 80 becomes 50.
    ''' </summary>
    Public Sub SetMinMax()

        If Not Me.FeeDisb Is Nothing Then

            If Me.FeeDisb.MinMax.Min > 0 Then
                If Me.CalculatedAmount < Me.FeeDisb.MinMax.Min Then Me.CalculatedAmount = Me.FeeDisb.MinMax.Min
                If Me.DisburseAmount < Me.FeeDisb.MinMax.Min Then Me.DisburseAmount = Me.FeeDisb.MinMax.Min
            End If

            If Me.FeeDisb.MinMax.Max > 0 Then
                If Me.CalculatedAmount > Me.FeeDisb.MinMax.Max Then Me.CalculatedAmount = Me.FeeDisb.MinMax.Max
                If Me.DisburseAmount > Me.FeeDisb.MinMax.Max Then Me.DisburseAmount = Me.FeeDisb.MinMax.Max
            End If

        End If

    End Sub


#Region " IDisposable Support "
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If

            ' The reference is released on the first call whether or not disposing is set; later
            ' calls change nothing.
            Me.FeeDisb = Nothing
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
#End Region

Public Class cFeeCalcCounts
    Inherits SortedList(Of Integer, cFeeCalcCount)

End Class
Public Class cFeeCalcCount

    Public Property FeeCalcType As Integer
    ''' <summary>
    ''' TotalCount starts at 1 rather than 0, while CountProcessed starts at 0.
    ''' </summary>
    Public Property TotalCount As Integer = 1
    Public Property CountProcessed As Integer = 0

    Public Sub New(pFeeCalcType As Integer)
        FeeCalcType = pFeeCalcType
        CountProcessed = 0
    End Sub

End Class
Public Class cFeeCalcMinMax
    Public Property Min As Decimal = -1
    Public Property Max As Decimal = -1

    Public Sub New(minmaxstr As String)
        Parse(minmaxstr)
    End Sub

    ''' <summary>
    ''' Expects text such as "min|5~max|50": pairs split by "~", with name and value split by "|".
    ''' Names match in any case, pieces that do not split into exactly two parts are ignored, and a
    ''' later duplicate overwrites an earlier one. A value that TryParse rejects becomes 0, which
    ''' SetMinMax then treats as no bound.
    ''' </summary>
    Private Sub Parse(pstr As String)
        Dim prs() As String = pstr.Split("~".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
        For ips As Integer = 0 To prs.Length - 1
            Dim boundary() As String = prs(ips).Split("|".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
            If boundary.Length = 2 Then
                Dim val As Decimal = 0
                Decimal.TryParse(boundary(1), val)
                Select Case boundary(0).ToLower
                    Case "min"
                        Me.Min = val
                    Case "max"
                        Me.Max = val
                End Select
            End If
        Next
    End Sub

End Class
