''' <summary>
''' Exception carrying a rollback category and a fatal flag. The first constructor wraps an inner
''' exception with an empty message and lets the caller choose fatality; the second sets only the
''' category, leaving Fatal at True.
''' </summary>
Public Class cRollBackException
    Inherits Exception

#Region " Class Properties "
    Private _ExceptionType As enumRollBackExceptionType
    Private _Fatal As Boolean = True

    Public Sub New(ByVal peRollBackType As enumRollBackExceptionType, ByVal pException As Exception, ByVal pbFatal As Boolean)
        MyBase.New("", pException)
        _ExceptionType = peRollBackType
        _Fatal = pbFatal
    End Sub

    Public Sub New(ByVal peRollBackType As enumRollBackExceptionType)
        _ExceptionType = peRollBackType
    End Sub

    Public ReadOnly Property RollBackExceptionType() As enumRollBackExceptionType
        Get
            Return _ExceptionType
        End Get
    End Property

    Public ReadOnly Property Fatal() As Boolean
        Get
            Return _Fatal
        End Get
    End Property

#End Region

End Class
