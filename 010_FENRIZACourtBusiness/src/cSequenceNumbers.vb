' Collection of sequence rows that finds a sequence by type name or by ID and asks that row for
' its next number. A lookup that yields Nothing raises an ArgumentException before any database
' call. The Big variants call the Int64 path only when the row's AssignBigSequenceNumber flag is
' set. Otherwise they use the Int32 path and widen the result to Long.
Imports FENRIZA.SharedRemoting

'''<summary>(tblSequenceNumber table has no MS_Description Extended Property)</summary>
'''<remarks>Collection of cSequenceNumber objects for tblSequenceNumber Table</remarks>
<System.ComponentModel.Description("(tblSequenceNumber table has no MS_Description Extended Property) - Collection of cSequenceNumber objects for tblSequenceNumber Table")>
Public Class cSequenceNumbers
    Inherits cBaseSequenceNumbers

    Public Sub New(ByVal pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The sequence is looked up by its type name through GetBySequenceType, and the row's own
    ''' method does the database work.
    ''' </summary>
    Public Function GetNextSequenceNumber(ByVal psSequenceType As String) As Integer
        Dim SequenceNum As cSequenceNumber
        SequenceNum = Me.GetBySequenceType(psSequenceType)

        If SequenceNum Is Nothing Then
            Throw New ArgumentException("Sequence Type """ & psSequenceType & """ does not exist, cannot get the next sequence #.", "psSequenceType")
        End If

        Return SequenceNum.GetNextSequenceNumber
    End Function
    ''' <summary>
    ''' This overload finds the row by ID through Item.
    ''' </summary>
    Public Function GetNextSequenceNumber(ByVal piSequenceID As Integer) As Integer
        Dim SequenceNum As cSequenceNumber
        SequenceNum = Me.Item(piSequenceID)

        If SequenceNum Is Nothing Then
            Throw New ArgumentException("Sequence ID # """ & piSequenceID & """ does not exist, cannot get the next sequence #.", "psSequenceType")
        End If

        Return SequenceNum.GetNextSequenceNumber
    End Function

    Public Function GetNextBigSequenceNumber(ByVal psSequenceType As String) As Long
        Dim SequenceNum As cSequenceNumber
        SequenceNum = Me.GetBySequenceType(psSequenceType)

        If SequenceNum Is Nothing Then
            Throw New ArgumentException("Sequence Type """ & psSequenceType & """ does not exist, cannot get the next sequence #.", "psSequenceType")
        End If
        ' When AssignBigSequenceNumber is False, the Int32 procedure runs and its result is
        ' widened, so callers always get a Long. For example, 41 from the Int32 path is returned
        ' as 41L.
        If SequenceNum.AssignBigSequenceNumber Then
            Return SequenceNum.GetNextBigSequenceNumber
        Else
            Return ElvaRo.Conversion.CLngFromObj(SequenceNum.GetNextSequenceNumber)
        End If
    End Function
    ''' <summary>
    ''' This is the ID-based counterpart of the overload above, with the same flag check and the
    ''' same widening.
    ''' </summary>
    Public Function GetNextBigSequenceNumber(ByVal piSequenceID As Integer) As Long
        Dim SequenceNum As cSequenceNumber
        SequenceNum = Me.Item(piSequenceID)

        If SequenceNum Is Nothing Then
            Throw New ArgumentException("Sequence ID # """ & piSequenceID & """ does not exist, cannot get the next sequence #.", "psSequenceType")
        End If
        If SequenceNum.AssignBigSequenceNumber Then
            Return SequenceNum.GetNextBigSequenceNumber
        Else
            Return ElvaRo.Conversion.CLngFromObj(SequenceNum.GetNextSequenceNumber)
        End If
    End Function
End Class
