' Holds validation results for one record, identified by table name and ID, with its field-level
' results and those of child records. Message joins field messages filtered by type, and disposal
' cascades through both lists.
Imports System.Text

Public Class cValidation
    Implements IDisposable

#Region " Class Properties "
    Public Sub New()
    End Sub

    Public Sub New(ByVal table As String, ByVal idnum As Integer)
        FieldTableName = table
        ID = idnum
    End Sub

    Public ReadOnly Property Key() As String
        Get
            ' Drops the first three characters of the table name, so "tblOrders" with ID 5 gives
            ' "Orders_5"; a name shorter than three characters throws.
            Return $"{FieldTableName.Substring(3)}_{ID}"
        End Get
    End Property

    Public Property ID As Integer = 0
    Public Property FieldTableName As String = String.Empty
    Public Property Validations As New List(Of cValidationField)
    Public Property ChildValidations As New List(Of cValidation)

    Public Function Message(ByVal type As String) As String

        Dim sbAllMessages As New StringBuilder

        ' A blank or whitespace type selects every field result, otherwise types match ignoring
        ' case; each message goes on its own line, and type must not be Nothing.
        For Each vItem In Validations.Where(Function(x) String.Compare(x.Type, type, True) = 0 OrElse type.Trim.Length = 0).ToList
            If type.Trim.Length = 0 OrElse String.Compare(vItem.Type, type, True) = 0 Then
                sbAllMessages.AppendLine(vItem.Message)
            End If
        Next

        Return sbAllMessages.ToString

    End Function


#End Region

#Region " IDisposable Support "

    ' IDisposable
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                Validations.ForEach(Sub(x) x.Dispose())
                ChildValidations.ForEach(Sub(x) x.Dispose())
            End If
            Me.disposedValue = True
        End If
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

    Private disposedValue As Boolean ' To detect redundant calls

End Class
