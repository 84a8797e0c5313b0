' Pairs a collection class and a row class for the party employment table. Both are thin wrappers
' that hand a database handle and a global context to their base classes, and the base classes
' hold the fields and the storage logic. The row class adds one read-only string that joins its
' address parts.
Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("Stores information about the employment history for a party. - Collection of cPartyEmployment objects for tblPartyEmployment Table")> _
Public Class cPartyEmployments
    Inherits cBasePartyEmployments


#Region "Constructors"

    ''' <summary>
    ''' Use this overload; it forwards the database handle and the global context unchanged to the
    ''' base collection.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

End Class


<System.ComponentModel.Description("Stores information about the employment history for a party. - Individual Row Class for the tblPartyEmployment Table")> _
Public Class cPartyEmployment
    Inherits cBasePartyEmployment

#Region "Constructors"

    ''' <summary>
    ''' Use this overload; it forwards the database handle and the global context unchanged to the
    ''' base row class.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

#End Region
#Region "Additional Properties"

    ''' <summary>
    ''' A separator goes in only before a non-empty part. For example, Address1 "1 Main", Address2
    ''' "", City "Springfield", State "IL" and Zip "62701" give "1 Main Springfield, IL 62701".
    ''' Address1 is written as is, so if it is empty the result starts with a space before the city.
    ''' Each part is read with .Length, so none of them may be Nothing.
    ''' </summary>
    Public ReadOnly Property AddressFormat() As String
        Get
            Return String.Format("{0}{1}{2}{3}{4}", _
                                 Me.Address1, _
                                 If(Me.Address2.Length > 0, " " + Me.Address2, ""), _
                                 If(Me.City.Length > 0, " " + Me.City, ""), _
                                 If(Me.State.Length > 0, ", " + Me.State, ""), _
                                 If(Me.Zip.Length > 0, " " + Me.Zip, ""))
        End Get
    End Property

#End Region

End Class
