' Wraps the tblRemoteSignature table in a collection class and a row class, and both only forward
' their constructors to the base types. The row class adds two readers for the Signature column.
' Each runs its own parameterized scalar query keyed on the row's ID, with nothing cached between
' calls. One decodes the bytes into an Image and the other hands them back raw, and both return
' Nothing when the column is null.
Imports FENRIZA.Core
Imports System.IO
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Drawing

<Description("(tblRemoteSignature table has no MS_Description Extended Property) - Collection of cRemoteSignature objects for tblRemoteSignature Table")> Public Class cRemoteSignatures
    Inherits FENRIZA.Court.Business.cBaseRemoteSignatures
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Preferred constructor; the database and global objects go straight to the base class.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
End Class

<Description("(tblRemoteSignature table has no MS_Description Extended Property) - Individual Row Class for the tblRemoteSignature Table")> Public Class cRemoteSignature
    Inherits FENRIZA.Court.Business.cBaseRemoteSignature
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    Public Function GetSignatureImage() As System.Drawing.Image
        Dim result As Image = Nothing
        Dim byteSign As Byte() = Nothing
        Using comm As DbCommand = _DB.GetCommand("SELECT Signature FROM tblRemoteSignature WITH (NOLOCK) WHERE RemoteSignatureID=@RemoteSignatureID")
            comm.Parameters.Add(_DB.Param("@RemoteSignatureID", Me.ID))
            Dim signature As Object = _DB.ExecuteScalar(comm)
            ' A missing row and a null column both end as Nothing: a Nothing from ExecuteScalar
            ' fails IsDBNull, but DirectCast of Nothing to Byte() is still Nothing.
            If (IsDBNull(signature)) Then
                byteSign = Nothing
            Else
                byteSign = DirectCast(signature, Byte())
            End If
            If byteSign IsNot Nothing Then
                ' The stream is kept open because an Image built by Image.FromStream needs its
                ' stream for as long as the Image lives.
                Dim ms As New MemoryStream(byteSign)
                result = Image.FromStream(ms)
            End If
        End Using
        Return result
    End Function

    ''' <summary>
    ''' Runs the same query as GetSignatureImage but returns the raw bytes, so callers can store or
    ''' send them without decoding.
    ''' </summary>
    Public Function GetSignatureByteArray() As Byte()
        'Because this can be overwritten, do not use the ubderlying _db, instead use the _db property so that we get the correct db for the operation
        Using comm As DbCommand = _DB.GetCommand("SELECT Signature FROM tblRemoteSignature WITH (NOLOCK) WHERE RemoteSignatureID=@RemoteSignatureID")
            comm.Parameters.Add(_DB.Param("@RemoteSignatureID", Me.ID))
            Dim signature As Object = _DB.ExecuteScalar(comm)
            If (IsDBNull(signature)) Then
                Return Nothing
            Else
                Return DirectCast(signature, Byte())
            End If
        End Using
    End Function
End Class
