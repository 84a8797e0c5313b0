' Supplies the collection and row classes for parcel records on top of generated bases. It adds
' FullAddress, which builds a multi-line postal address from the row's address fields. Both
' classes forward their constructors to the base, and the parameterized form passes the database
' and the global object.
Imports System.ComponentModel

<Description("Stores legal information for a property. - Collection of cCaseParcel objects for tblCaseParcel Table")> _
Public Class cCaseParcels
    Inherits cBaseCaseParcels

    Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Sub New()
        MyBase.New()
    End Sub
End Class

<Description("Stores legal information for a property. - Individual Row Class for the tblCaseParcel Table")> _
Public Class cCaseParcel
    Inherits cBaseCaseParcel

    Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Sub New()
        MyBase.New()
    End Sub
    'place developer overrides of class here.
#Region "custom properties- see Notes tab of all classes for these"

    Public ReadOnly Property FullAddress() As String
        Get
            Dim sTemp As String = String.Empty
            ' Blank parts are skipped. State joins City with a comma and no space, or starts its
            ' own line if City is blank. Zip follows a space unless City and State are both blank,
            ' and then it starts a new line. Example: "1 Main", "", "Springfield", "IL", "62701"
            ' gives "1 Main", CRLF, "Springfield,IL 62701". A blank Address1 with a filled
            ' Address2 makes the result begin with CRLF. Every field must be non-null because Trim
            ' is called on it.
            sTemp = String.Format("{0}{1}{2}{3}{4}", _
                                         If(Me.PropertyAddress1.Trim.Length > 0, Me.PropertyAddress1.Trim, ""), _
                                          If(Me.PropertyAddress2.Trim.Length > 0, vbCrLf & Me.PropertyAddress2.Trim, ""), _
                                          If(Me.PropertyCity.Trim.Length > 0, vbCrLf & Me.PropertyCity, ""), _
                                         If(Me.PropertyState.Trim.Length > 0, If(Me.PropertyCity.Trim.Length > 0, "," & Me.PropertyState.Trim, vbCrLf & Me.PropertyState.Trim), ""), _
                                         If(Me.PropertyZip.Trim.Length > 0, If(Me.PropertyCity.Trim.Length > 0 OrElse Me.PropertyState.Trim.Length > 0, " " & Me.PropertyZip.Trim, vbCrLf & Me.PropertyZip.Trim), ""))
            Return sTemp
        End Get
    End Property

#End Region
End Class
