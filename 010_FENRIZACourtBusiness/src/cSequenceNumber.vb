' Reads and advances a numbered sequence through stored procedures and writes each result back to
' its row. GetNextSequenceNumber and GetNextBigSequenceNumber each pass SequenceNumberID to their
' procedure. Each takes the scalar it returns, stores it in the Int32 or Int64 field, and saves
' the row before returning it. Any failure, including the save, is rethrown as an
' ApplicationException naming the sequence type. UsedByCourtTypes collects the court types whose
' SequenceNumberID equals this row's, once per instance.
Imports FENRIZA.SharedRemoting
Imports System.Collections.ObjectModel

'''<summary>(tblSequenceNumber table has no MS_Description Extended Property)</summary>
'''<remarks>Individual Row Class for the tblSequenceNumber Table</remarks>
<System.ComponentModel.Description("(tblSequenceNumber table has no MS_Description Extended Property) - Individual Row Class for the tblSequenceNumber Table")>
Public Class cSequenceNumber
    Inherits cBaseSequenceNumber

    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The stored procedure supplies the number. This method only records the result in
    ''' SequenceNumber and persists it with Save.
    ''' </summary>
    Public Function GetNextSequenceNumber() As Integer
        Dim cmd As Common.DbCommand
        cmd = Me._DB.GetCommand()

        Try
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "win_GetSequenceNumber_2_5"
            cmd.Connection = Me._DB.GetConnection
            Dim p As Common.DbParameter

            p = cmd.CreateParameter
            With p
                .Value = Me.SequenceNumberID
                .ParameterName = "SequenceNumberID"
                .DbType = System.Data.DbType.Int32
            End With
            cmd.Parameters.Add(p)

            Dim iNextNumber As Integer
            ' The scalar is converted with CType, so a database null or a non-numeric result
            ' raises an exception that is caught below.
            iNextNumber = CType(Me._DB.ExecuteScalar(cmd), Integer)
            'save
            Me.SequenceNumber = iNextNumber
            Me.Save()

            Return iNextNumber
        Catch ex As Exception
            ' The inner exception is kept, and its message is appended after the sequence type so
            ' the failing sequence can be identified.
            Throw New ApplicationException("Could not get next sequence number for sequence " & Me.SequenceType & " - " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' This is the Int64 path. It uses its own procedure and writes to BigSequenceNumber instead of
    ''' SequenceNumber.
    ''' </summary>
    Public Function GetNextBigSequenceNumber() As Long
        Dim cmd As Common.DbCommand
        cmd = Me._DB.GetCommand()

        Try
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "win_GetBigSequenceNumber_2_5"
            cmd.Connection = Me._DB.GetConnection

            Dim p As Common.DbParameter

            p = cmd.CreateParameter
            With p
                .Value = Me.SequenceNumberID
                .ParameterName = "SequenceNumberID"
                .DbType = System.Data.DbType.Int32
            End With
            cmd.Parameters.Add(p)

            Dim lNextNumber As Long
            ' The scalar is converted to Long through the CLngFromObj helper, not CType.
            lNextNumber = ElvaRo.Conversion.CLngFromObj(Me._DB.ExecuteScalar(cmd))

            Me.BigSequenceNumber = lNextNumber
            Me.Save()
            Return lNextNumber
        Catch ex As Exception
            Throw New ApplicationException("Could not get next sequence number for sequence " & Me.SequenceType & " - " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns a collection of court-types which use this sequence number to generate
    ''' additional information for individual court-types.
    ''' </summary>
    Private _UsedByCourtTypes As cCourtTypes = Nothing
    Public ReadOnly Property UsedByCourtTypes As cCourtTypes
        Get
            ' The list is built on first access and then cached. Court types whose
            ' SequenceNumberID changes later are not reflected until a new instance is used.
            If _UsedByCourtTypes Is Nothing Then
                _UsedByCourtTypes = New cCourtTypes(_DB, GlobalClass)

                For Each ct As cCourtType In GlobalClass.CourtTypes
                    If ct.SequenceNumberID = Me.SequenceNumberID Then
                        _UsedByCourtTypes.Add(ct)
                    End If
                Next

            End If
            Return _UsedByCourtTypes
        End Get
    End Property

End Class
