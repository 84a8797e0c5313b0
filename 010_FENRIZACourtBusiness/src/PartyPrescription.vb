' Declares a collection class and a row class for the party prescription table. Each adds no
' members, so every field and load or save call comes from the base classes, which receive the
' database handle and global context through the constructors here.
Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("(tblPartyPrescription table has no MS_Description Extended Property) - Collection of cPartyPrescription objects for tblPartyPrescription Table")> _
Public Class cPartyPrescriptions
    Inherits cBasePartyPrescriptions


#Region "Constructors"

    ''' <summary>
    ''' Forwards both arguments to the base collection unchanged; use this overload rather than the
    ''' parameterless one.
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


<System.ComponentModel.Description("(tblPartyPrescription table has no MS_Description Extended Property) - Individual Row Class for the tblPartyPrescription Table")> _
Public Class cPartyPrescription
    Inherits cBasePartyPrescription

#Region "Constructors"

    ''' <summary>
    ''' Forwards both arguments to the base row class unchanged; use this overload rather than the
    ''' parameterless one.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

End Class
