Option Explicit On
Option Strict On

Public Class CitationAutoDocketCreatedEventArgs
    Inherits EventArgs
    Implements IDisposable

    Private _docket As cCaseDocket = Nothing

    Public Sub New(ByVal pdocket As cCaseDocket)
        MyBase.New()
        _docket = pdocket
    End Sub

    Public ReadOnly Property CitationAutoDocket() As cCaseDocket
        Get
            Return _docket
        End Get
    End Property

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Private disposedValue As Boolean        ' To detect redundant calls

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Calling Dispose again does nothing.
        If Not Me.disposedValue Then
            If disposing Then
            End If

            ' Only the reference is dropped, and the docket itself is not disposed here.
            ' Afterwards CitationAutoDocket returns Nothing to any handler still holding these
            ' args.
            _docket = Nothing
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
