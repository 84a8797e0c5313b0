Option Compare Text
Option Explicit On
Option Strict Off
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

Partial Public Class cFees

    ''' <summary>
    ''' Indicator that can be set by the caller so each item knows the type of
    ''' case that will be assigned to it.  
    ''' </summary>
    Public CaseType As cTypeOfCase

    ''' <summary>
    ''' Overload of the Item Passthrough method to access cFee items in the collection with a particular ID.
    ''' </summary>
    ''' <param name="FeeID"></param>
    ''' <value>FeeID ID to Get</value>
    ''' <returns>cFee Object</returns>
    ''' <remarks></remarks>
    Public Overloads ReadOnly Property ItemByFeeID(ByVal FeeID As Int32) As cFee
        Get
            Dim o As cFee
            ' IDs of zero or below are never searched, so an unsaved item with FeeID 0 cannot
            ' be found here. The scan is linear, and if an ID appears twice the first match
            ' wins.
            If (FeeID > 0) Then
                For Each o In Me.Items
                    If (o.FeeID = FeeID) Then
                        Return o
                    End If
                Next
            End If
            Return Nothing
        End Get
    End Property

    'This subroutine only has database-specific code in it.
    Protected Overrides Sub LoadData(ByVal CollectionPopulateCommand As PTGDBCommand)
        Dim dr As PTGDBReader
        Dim i As Int32
        dr = _DB.GetReader(CollectionPopulateCommand)
        ' A failed reader is reported through OnDBError, and the collection is left as it was.
        If dr Is Nothing Then
            OnDBError(New System.Exception(_DB.LastErrorDescription))
            Return
        End If
        Do While dr.Read()
            i = AddNewItem(dr) 'Increases Count and adds the new object from the data reader to the Items Array and returns the index
            ' ComUnique runs after every single add, so each row is handled as soon as it
            ' joins the collection rather than once at the end.
            ComUnique(i) 'Call the Com Unique routine after the item is added in case multiple instances of this object exist in the collection
        Loop
        dr.Close()
        dr = Nothing
    End Sub

    Public Function GetFeeByPartyType(ByVal Type As ePartyEntityCode) As cFees
        ' The result is a new collection that keeps this CaseType. It is filtered from the
        ' items already loaded, with no database query.
        Dim Result As cFees = New cFees(_DB, _GlobalClass)
        Result.CaseType = CaseType
        For Each o As cFee In Me.Items
            If o.ePartyEntityCode = Type Then
                Result.Add(o)
            End If
        Next
        Return Result
    End Function

    Public Function GetFeeByPartyType(ByVal TypeID As Integer) As cFees
        ' An integer that matches no enum member is still cast. It then matches no fee and an
        ' empty collection comes back.
        Return GetFeeByPartyType(CType(TypeID, ePartyEntityCode))
    End Function

    ''' <summary>
    ''' This is kind of a hack because a party type has so many different codes.  We really should pick a primary code for a party type within the current court system and use that.
    ''' </summary>
    ''' <param name="Type">A Dictionary(of cSPartyType)</param>
    ''' <returns>cFees</returns>
    Public Function GetFeeByMultiplePartyTypeCodes(ByVal Type As Generic.Dictionary(Of Integer, cSPartyType)) As cFees
        Dim Result As cFees = New cFees(_DB, _GlobalClass)
        Result.CaseType = CaseType
        For Each o As cFee In Me.Items
            ' Only the dictionary keys are compared, each against the item's party code as an
            ' integer. The cSPartyType values are never read. A Nothing dictionary throws
            ' here.
            If Type.ContainsKey(o.ePartyEntityCode) Then Result.Add(o)
        Next
        Return Result
    End Function
End Class
