' Serves as the abstract base collection for ceRecord items stored in tbleRecord, each holding a
' package that was e-recorded to the official records. The constructors settle which database and
' which cGlobal context the collection uses, and only then call Init. Each LoadBy method builds a
' parameterized SELECT over every mapped field, fills the collection through the inherited Load
' and disposes its command. Each GetBy method queries only items already in memory, so it returns
' something only after a LoadBy or another fill has run. Dispose releases the base resources and
' then drops the local global reference.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>eRecord Collection class. Inherits from FENRIZABaseClassCollection(Of ceRecord)</summary>
<Serializable()> _
<FENRIZATableInfo("tbleRecord", "Electronic-Record Packages, Including XML, Pages, ect, for when something is E-Recorded to the Official Records.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="ceRecord", CollectionClassName:="ceRecords", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of ceRecord objects for tbleRecord Table - Electronic-Record Packages, Including XML, Pages, ect, for when something is E-Recorded to the Official Records.")> _
Public MustInherit Class cBaseeRecords
    Inherits FENRIZABaseClassCollection(Of ceRecord)

#Region "Create Collection and Item Objects"

    ''' <summary>
    ''' Holds a caller-supplied cGlobal only when it differs from GlobalsShared; it stays Nothing
    ''' otherwise, which tells GlobalClass to fall back to the shared instance.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' For example, after New(db, GlobalsShared), or after the parameterless constructor,
            ' the field is Nothing and this returns GlobalsShared; after New(db, someOtherGlobal)
            ' it returns someOtherGlobal.
            Return If(_GlobalClass Is Nothing, GlobalsShared, _GlobalClass)
        End Get
    End Property

#End Region

#Region "New"

    ''' <summary>Base Collection of eRecords</summary>
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing Nothing or the shared instance leaves the field empty, so the field never holds
        ' a duplicate reference to GlobalsShared.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            ' ok, set the local variable so we only use the local one
            _GlobalClass = pGlobal
        End If

        ' The field is written only for a database that is neither Nothing nor DataBaseShared; in
        ' those two cases it is left as the base constructor set it.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB ' just in case we are sharing a connection
        End If
        ' Init runs after both the global and the database choices are made, so anything it reads
        ' through GlobalClass or _DB_ sees the final values.
        Init()
    End Sub

    ''' <summary>
    ''' With no arguments, _GlobalClass is never set, so GlobalClass always resolves to
    ''' GlobalsShared for this instance.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

#End Region

#Region "Load By ..."

    ''' <summary>Load a collection based on the _dta_index_tbleRecord_17_1881109792__K11_K8_K9_K10_K7_1_2_3_4_5_6_12_13_14_15_16_17_18_19_20_21 index on the TransactionID,BookType,BookNumber,PageNumber,ClerkNumber columns</summary>
    <Category("IndexBasedLoadBy")> _
    <Description("Load a collection based on the _dta_index_tbleRecord_17_1881109792__K11_K8_K9_K10_K7_1_2_3_4_5_6_12_13_14_15_16_17_18_19_20_21 index on the TransactionID,BookType,BookNumber,PageNumber,ClerkNumber columns")> _
    <IndexInfoItem("_dta_index_tbleRecord_17_1881109792__K11_K8_K9_K10_K7_1_2_3_4_5_6_12_13_14_15_16_17_18_19_20_21", "", False, False, False, "tbleRecord", "TransactionID,BookType,BookNumber,PageNumber,ClerkNumber")> _
    Public Overridable Function LoadByTransactionIDBookTypeBookNumberPageNumberClerkNumber(ByVal pTransactionID As Int32, ByVal pBookType As System.String, ByVal pBookNumber As System.String, ByVal pPageNumber As System.String, ByVal pClerkNumber As System.String) As Integer
        ' All five columns must match exactly. The values travel as command parameters rather than
        ' being joined into the SQL text, and WITH (NOLOCK) is the SQL Server hint that reads
        ' without shared locks, so rows from uncommitted transactions can appear.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE TransactionID = @TransactionID AND BookType = @BookType AND BookNumber = @BookNumber AND PageNumber = @PageNumber AND ClerkNumber = @ClerkNumber"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@TransactionID", pTransactionID))
        cmd.Parameters.Add(_DB.Param("@BookType", pBookType))
        cmd.Parameters.Add(_DB.Param("@BookNumber", pBookNumber))
        cmd.Parameters.Add(_DB.Param("@PageNumber", pPageNumber))
        cmd.Parameters.Add(_DB.Param("@ClerkNumber", pClerkNumber))
        ' Assigning to the function name sets the return value without leaving the function, which
        ' lets the Dispose below still run on the normal path.
        LoadByTransactionIDBookTypeBookNumberPageNumberClerkNumber = Me.Load(cmd)

        cmd.Dispose()
    End Function

    ''' <summary>Load a collection based on the IX_tbleRecord_BookNumber,PageNumber index on the BookNumber,PageNumber columns</summary>
    <Category("IndexBasedLoadBy")> _
    <Description("Load a collection based on the IX_tbleRecord_BookNumber,PageNumber index on the BookNumber,PageNumber columns")> _
    <IndexInfoItem("IX_tbleRecord_BookNumber,PageNumber", "", False, False, False, "tbleRecord", "BookNumber,PageNumber")> _
    Public Overridable Function LoadByBookNumberPageNumber(ByVal pBookNumber As System.String, ByVal pPageNumber As System.String) As Integer
        ' Both book and page must match, and more than one row can come back, for example when the
        ' same book and page appear under different BookType or ClerkNumber values.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE BookNumber = @BookNumber AND PageNumber = @PageNumber"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@BookNumber", pBookNumber))
        cmd.Parameters.Add(_DB.Param("@PageNumber", pPageNumber))
        LoadByBookNumberPageNumber = Me.Load(cmd)

        cmd.Dispose()
    End Function

    ''' <summary>Load a collection based on the IX_tbleRecord_DateSubmitted index on the DateSubmitted column</summary>
    <Category("IndexBasedLoadBy")> _
    <Description("Load a collection based on the IX_tbleRecord_DateSubmitted index on the DateSubmitted column")> _
    <IndexInfoItem("IX_tbleRecord_DateSubmitted", "", False, False, False, "tbleRecord", "DateSubmitted")> _
    Public Overridable Function LoadByDateSubmitted(ByVal pDateSubmitted As System.DateTime) As Integer
        ' The comparison is exact to the stored time, so passing 2:00 AM on a day does not return
        ' a row submitted at 10:15 on that same day.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE DateSubmitted = @DateSubmitted"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@DateSubmitted", pDateSubmitted))
        LoadByDateSubmitted = Me.Load(cmd)

        cmd.Dispose()
    End Function

    ''' <summary>Load a collection based on the IX_tbleRecord_TransactionID index on the TransactionID column</summary>
    <Category("IndexBasedLoadBy")> _
    <Description("Load a collection based on the IX_tbleRecord_TransactionID index on the TransactionID column")> _
    <IndexInfoItem("IX_tbleRecord_TransactionID", "", False, False, False, "tbleRecord", "TransactionID")> _
    Public Overridable Function LoadByTransactionID(ByVal pTransactionID As Int32) As Integer
        ' One transaction can return several rows, because TransactionID is also only the first
        ' column of the five-column lookup above.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE TransactionID = @TransactionID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@TransactionID", pTransactionID))
        LoadByTransactionID = Me.Load(cmd)

        cmd.Dispose()
    End Function

    ''' <summary>Load a collection based on the PK_tbleRecord index on the eRecordID column (PRIMARY KEY)</summary>
    <Category("IndexBasedLoadBy")> _
    <Description("Load a collection based on the PK_tbleRecord index on the eRecordID column (PRIMARY KEY)")> _
    <IndexInfoItem("PK_tbleRecord", "", True, True, True, "tbleRecord", "eRecordID")> _
    Public Overridable Function LoadByeRecordID(ByVal peRecordID As Int32) As Integer
        ' eRecordID is the primary key, so this load brings back at most one row.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE eRecordID = @eRecordID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@eRecordID", peRecordID))
        LoadByeRecordID = Me.Load(cmd)

        cmd.Dispose()
    End Function

#End Region

#Region "Get By ..."

    ''' <summary>Get an object in this collection based on the _dta_index_tbleRecord_17_1881109792__K11_K8_K9_K10_K7_1_2_3_4_5_6_12_13_14_15_16_17_18_19_20_21 index on the TransactionID,BookType,BookNumber,PageNumber,ClerkNumber columns</summary>
    <Category("IndexBasedGetBy")> _
    <Description("Get an object in this collection based on the _dta_index_tbleRecord_17_1881109792__K11_K8_K9_K10_K7_1_2_3_4_5_6_12_13_14_15_16_17_18_19_20_21 index on the TransactionID,BookType,BookNumber,PageNumber,ClerkNumber columns")> _
    Public Overridable Function GetByTransactionIDBookTypeBookNumberPageNumberClerkNumber(ByVal pTransactionID As Int32, ByVal pBookType As System.String, ByVal pBookNumber As System.String, ByVal pPageNumber As System.String, ByVal pClerkNumber As System.String) As ceRecord
        ' Searches only the loaded items, with no database call, and returns the first match in
        ' enumeration order, or Nothing when the collection is empty or nothing matches.
        Return (From x As ceRecord In Me Where x.TransactionID = pTransactionID AndAlso x.BookType = pBookType AndAlso x.BookNumber = pBookNumber AndAlso x.PageNumber = pPageNumber AndAlso x.ClerkNumber = pClerkNumber).FirstOrDefault
    End Function

    ''' <summary>Get an object in this collection based on the IX_tbleRecord_BookNumber,PageNumber index on the BookNumber,PageNumber columns</summary>
    <Category("IndexBasedGetBy")> _
    <Description("Get an object in this collection based on the IX_tbleRecord_BookNumber,PageNumber index on the BookNumber,PageNumber columns")> _
    Public Overridable Function GetByBookNumberPageNumber(ByVal pBookNumber As System.String, ByVal pPageNumber As System.String) As ceRecord
        ' When several loaded items share this book and page, only the first in enumeration order
        ' is returned, and the rest are not reported.
        Return (From x As ceRecord In Me Where x.BookNumber = pBookNumber AndAlso x.PageNumber = pPageNumber).FirstOrDefault
    End Function

    ''' <summary>Get an object in this collection based on the IX_tbleRecord_DateSubmitted index on the DateSubmitted column</summary>
    <Category("IndexBasedGetBy")> _
    <Description("Get an object in this collection based on the IX_tbleRecord_DateSubmitted index on the DateSubmitted column")> _
    Public Overridable Function GetByDateSubmitted(ByVal pDateSubmitted As System.DateTime) As ceRecord
        ' Exact DateTime equality applies here too, so a value differing only in its time part
        ' finds nothing and returns Nothing.
        Return (From x As ceRecord In Me Where x.DateSubmitted = pDateSubmitted).FirstOrDefault
    End Function

    ''' <summary>Get an object in this collection based on the IX_tbleRecord_TransactionID index on the TransactionID column</summary>
    <Category("IndexBasedGetBy")> _
    <Description("Get an object in this collection based on the IX_tbleRecord_TransactionID index on the TransactionID column")> _
    Public Overridable Function GetByTransactionID(ByVal pTransactionID As Int32) As ceRecord
        ' Several loaded items may carry the same TransactionID. The one returned is simply the
        ' first encountered, so use a LoadBy method when every match is needed.
        Return (From x As ceRecord In Me Where x.TransactionID = pTransactionID).FirstOrDefault
    End Function

    ''' <summary>Get an object in this collection based on the PK_tbleRecord index on the eRecordID column (PRIMARY KEY)</summary>
    <Category("IndexBasedGetBy")> _
    <Description("Get an object in this collection based on the PK_tbleRecord index on the eRecordID column (PRIMARY KEY)")> _
    Public Overridable Function GetByeRecordID(ByVal peRecordID As Int32) As ceRecord
        ' Because eRecordID is the primary key, at most one loaded item can match when the
        ' collection came from the database.
        Return (From x As ceRecord In Me Where x.eRecordID = peRecordID).FirstOrDefault
    End Function

#End Region

#Region "Actions - Apply, OnComplete ..."

    ''' <summary>
    ''' The base cleanup runs first, while the global reference is still set.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Clearing the field means GlobalClass returns GlobalsShared after disposal instead of the
        ' local context.
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
