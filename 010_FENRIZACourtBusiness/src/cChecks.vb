' Collection of check rows. Its loaders find checks through their tblCheckDetail lines: unnumbered
' checks by check type, or any checks by bond or by transaction. Each loader builds SQL and hands
' the command to Load, whose count it returns. The query helpers and the number-clearing routine
' then work on whatever checks were last loaded.
Imports System.Data.Common
Imports System.Text

''' <summary>
''' A collection object used to hold instances of the cCheck Object Class.
''' </summary>
Public Class cChecks
    Inherits FENRIZA.Court.Business.cBaseChecks


    Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead", True)> _
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Selects only checks with no number (NULL or 0) whose detail lines reference a case, a bond
    ''' or a restitution detail. For Bond, for example, the query ends with "WHERE BondID &gt; 0)".
    ''' </summary>
    Public Overloads Function LoadByCheckType(ByVal checkType As cCheck.CheckType, fromDate As Date) As Integer
        Dim strSQL As New StringBuilder
        strSQL.Append("SELECT ")
        strSQL.Append(Me.GetCSVListofDBFields)
        strSQL.Append(" FROM ")
        strSQL.Append(Me.GetTableName)
        strSQL.Append(" WITH (NOLOCK) WHERE (CheckNumber IS NULL OR CheckNumber = 0) AND CheckID IN ")
        strSQL.Append("(SELECT DISTINCT CheckID from tblCheckDetail WITH (NOLOCK) WHERE ")
        Select Case checkType
            Case cCheck.CheckType.Case
                strSQL.Append("CaseID > 0)")
            Case cCheck.CheckType.Bond
                strSQL.Append("BondID > 0)")
            Case cCheck.CheckType.Restitution
                strSQL.Append("RestitutionDetailID > 0)")
        End Select

        ' Using disposes the command even if Load throws.
        Using oCMD As DbCommand = _DB.GetCommand(strSQL.ToString)
            Return Load(oCMD)
        End Using

    End Function

    ''' <summary>
    ''' A non-positive ID exits without querying and returns the Integer default of 0. Numbered and
    ''' unnumbered checks are both loaded.
    ''' </summary>
    Public Overloads Function LoadByCaseBondID(pCaseBondID As Integer) As Integer
        If pCaseBondID <= 0 Then Exit Function
        Dim strSQL As String = "SELECT * FROM tblCheck WITH (NOLOCK) "
        strSQL &= "WHERE CheckID IN "
        strSQL &= "(SELECT DISTINCT CheckID FROM tblCheckDetail WITH (NOLOCK) WHERE BondID = @CaseBondID)"

        Dim oCMD As DbCommand = _DB.GetCommand(strSQL)
        oCMD.Parameters.Add(_DB.Param("@CaseBondID", pCaseBondID))
        LoadByCaseBondID = Load(oCMD)
        oCMD.Dispose()
    End Function

    ''' <summary>
    ''' Same pattern as LoadByCaseBondID: a non-positive ID returns 0 without querying.
    ''' </summary>
    Public Overloads Function LoadByTransactionID(ByVal pTransactionID As Integer) As Integer
        If pTransactionID <= 0 Then Exit Function
        Dim strSQL As String = "SELECT * FROM tblCheck WITH (NOLOCK) "
        strSQL &= "WHERE CheckID IN "
        strSQL &= "(SELECT DISTINCT CheckID FROM tblCheckDetail WITH (NOLOCK) WHERE TransactionID = @TransactionID)"

        Dim oCMD As DbCommand = _DB.GetCommand(strSQL)
        oCMD.Parameters.Add(_DB.Param("@TransactionID", pTransactionID))
        LoadByTransactionID = Load(oCMD)
        oCMD.Dispose()
    End Function

    ''' <summary>
    ''' True as soon as any loaded check has a number and no void date. An empty collection gives
    ''' False.
    ''' </summary>
    Public Function ChecksAreCreated() As Boolean
        For Each oCheck As cCheck In Me
            If oCheck.CheckNumber > 0 AndAlso oCheck.VoidDate = Nothing Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Only a number of exactly zero counts as pending, and voided checks are not excluded.
    ''' </summary>
    Public Function ChecksArePending() As Boolean
        For Each oCheck As cCheck In Me
            If oCheck.CheckNumber = 0 Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' The first check's account decides the sequence for every check. Sequence numbers are
    ''' refreshed before their flag is read.
    ''' </summary>
    Public Sub RemoveCheckNumberIfRequireFirstSequence()
        If Me.Count > 0 Then
            Dim oCheckAccount As cCheckAccount = GlobalClass.CheckAccounts(Me.Items(0).CheckAccountID)
            If oCheckAccount IsNot Nothing Then
                GlobalClass.SequenceNumbers.Refresh()
                Dim oSequence As cSequenceNumber = GlobalClass.SequenceNumbers(oCheckAccount.SequenceID)
                If oSequence IsNot Nothing Then
                    For Each pCheck As cCheck In Me
                        ' The test does not depend on the individual check, so either every check
                        ' has its number reset to 0 and saved, or none does.
                        If oSequence.RequireFirstSequence OrElse oCheckAccount.RequireStartSequenceOnReprint Then
                            pCheck.CheckNumber = 0
                            pCheck.Save()
                        End If
                    Next
                End If
                oSequence = Nothing
            End If
            oCheckAccount = Nothing
        End If
    End Sub

End Class
