' Adds lookups and database helpers on top of the generated check detail collection and row
' classes. The collection searches its already loaded items by bond and net amount without
' touching the database. Each row lazily loads its check detail images, can load its transaction
' on demand, and can unlink the GL detail rows tied to it. Shared functions run single-value
' queries through DataBaseShared. They map a check detail ID to its bond ID or case number, and a
' transaction ID to a check detail ID.
Imports FENRIZA.SharedRemoting
Imports ElvaRo.Conversion
Imports System.Text
Imports System.Windows.Forms
Imports System.ComponentModel
Imports CourtDataLayer


''' <summary>
''' Collection of cCheckDetail objects for tblCheckDetail Table
''' </summary>
''' <remarks>
'''
''' </remarks>
''' 
<Description("(tblCheckDetail table has no MS_Description Extended Property) - Collection of cCheckDetail objects for tblCheckDetail Table")> 
Public Class cCheckDetails
    Inherits cBaseCheckDetails
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Get the first checkdetail object matching a particular bondid in the current collection of objects.
    ''' </summary>
    ''' <param name="pBondID"></param>
    ''' <returns>cCheckDetail object or nothing</returns>
    ''' <remarks></remarks>
    Public Overrides Function GetByBondID(ByVal pBondID As Integer) As cCheckDetail
        ' Scans the items already in the collection in order and returns the first match. With
        ' duplicate bond IDs, later items are never returned, and an empty or unloaded collection
        ' yields Nothing.
        For Each checkDetail As cCheckDetail In Me
            If checkDetail.BondID = pBondID Then
                Return checkDetail
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Get the first checkdetail object matching a particular bondid in the current collection of objects.
    ''' </summary>
    ''' <param name="pCasebondID"></param>
    ''' <returns>cCheckDetail object or nothing</returns>
    ''' <remarks></remarks>
    Public Function GetByCaseBondIDAndAmount(ByVal pCasebondID As Integer, ByVal pAmount As Decimal) As cCheckDetail
        ' Both the item's BondID and its NetAmount must equal the arguments. Decimal comparison is
        ' by value, so 25.00 matches 25 but 25.01 does not; the first such item wins.
        For Each checkDetail As cCheckDetail In Me
            If checkDetail.BondID = pCasebondID AndAlso checkDetail.NetAmount = pAmount Then
                Return checkDetail
            End If
        Next
        Return Nothing
    End Function
End Class
''' <summary>
''' Individual Row Class for the tblCheckDetail Table
''' </summary>
''' <remarks>
'''  
''' </remarks>
''' 
<Description("(tblCheckDetail table has no MS_Description Extended Property) - Individual Row Class for the tblCheckDetail Table")> 
Public Class cCheckDetail
    Inherits cBaseCheckDetail
    ''' <summary>
    ''' Filled on the first read of CheckDetailImages or by LoadCheckDetailImages; Nothing means not
    ''' loaded yet.
    ''' </summary>
    Private _CheckDetailImages As cCheckDetailImages
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead", True)>
    Public Sub New()
        MyBase.New()
    End Sub

    Public Property CheckDetailImages() As cCheckDetailImages
        Get
            ' Loads lazily, and setting the property to Nothing makes the next read query the
            ' database again.
            If _CheckDetailImages Is Nothing Then
                LoadCheckDetailImages()
            End If
            Return _CheckDetailImages
        End Get
        Set(ByVal value As cCheckDetailImages)
            _CheckDetailImages = value
        End Set
    End Property
    Public Function GetTransaction() As cTransaction
        Dim trans As cTransaction = Nothing
        ' A TransactionID of 0 or less means no transaction is linked, and Nothing is returned
        ' without a query; otherwise each call loads a fresh object.
        If TransactionID > 0 Then
            trans = New cTransaction(_DB, GlobalClass)
            trans.Load(TransactionID)
        End If
        Return trans
    End Function
    Public Sub LoadCheckDetailImages()
        _CheckDetailImages = New cCheckDetailImages(_DB, _GlobalClass)
        _CheckDetailImages.LoadByCheckDetailID(Me.CheckDetailID)
        ' Each call replaces any earlier image collection with a new one and ties it back to this
        ' row through ParentItem.
        _CheckDetailImages.ParentItem = Me
    End Sub

    Public Sub UpdateGlDetails()
        'remove all existing glDetails links...
        If CheckDetailGLDetails.Count() > 0 Then
            ' Runs only when links exist. It builds a comma list of the linked GL detail IDs, so
            ' IDs 12, 15 and 20 give "12,15,20"; the separator is added only once the builder
            ' already holds something.
            Dim LinkedGLDetailIDs As New Text.StringBuilder()
            For Each det As cCheckDetailGLDetail In Me.CheckDetailGLDetails
                LinkedGLDetailIDs.AppendFormat("{0}{1}", If(LinkedGLDetailIDs.Length > 0, ",", ""), det.GLDetailID)
            Next

            ' Only the GL detail rows change: their CheckID and AgencyCheckCreatedDate are set to
            ' NULL, while the CheckDetailGLDetails items themselves are left as they are.
            Dim SQL As String = "UPDATE tblGLDetail SET CheckID = NULL, AgencyCheckCreatedDate = NULL WHERE GLDetailID IN (" & LinkedGLDetailIDs.ToString() & ")"
            _DB.ExecuteNonQuery(SQL)
        End If
    End Sub


    Public Shared Function BondIDFromCheckDetailID(ByVal pCheckDetailID As Integer) As Integer
        Dim qry As String = "SELECT BondID FROM tblCheckDetail WITH (NOLOCK) WHERE CheckDetailID =  " & pCheckDetailID
        Dim bondID As Integer = 0
        ' The raw scalar result is turned into an Integer by CIntFromObj; the query reads
        ' tblCheckDetail without taking locks.
        bondID = ElvaRo.Conversion.CIntFromObj(DataBaseShared.ExecuteScalar(qry))
        Return bondID
    End Function
    Public Shared Function CheckDetailIDFromTransactionID(ByVal pTransactionID As Integer) As Integer
        ' Looks up by TransactionID rather than by key, and only a single value is taken from the
        ' result.
        Dim qry As String = "SELECT CheckDetailID FROM tblCheckDetail WITH (NOLOCK) WHERE TransactionID =  " & pTransactionID
        Dim Checkdetailid As Integer = 0
        Checkdetailid = ElvaRo.Conversion.CIntFromObj(DataBaseShared.ExecuteScalar(qry))
        Return Checkdetailid
    End Function
    Public Shared Function CaseNumberFromCheckdetailID(ByVal pCheckdetailID As Integer) As String
        ' The LEFT JOIN keeps the check detail even when no case matches, and ISNULL then returns
        ' "(none)" instead of a null case number.
        Dim qry As String = "SELECT ISNULL(CaseNumber,'(none)') FROM tblCheckDetail CD WITH (NOLOCK) LEFT OUTER JOIN tblCase C WITH (NOLOCK) ON C.caseID = CD.CaseID WHERE CD.CheckDetailID = " & pCheckdetailID.ToString()
        Dim caseNumber As String = ""
        caseNumber = ElvaRo.Conversion.CStrFromObj(DataBaseShared.ExecuteScalar(qry))
        Return caseNumber
    End Function

End Class
