''' <summary>Contains information regarding evidence types. - Individual Row Class for the tblEvidenceType Table</summary>
<System.ComponentModel.Description("Contains information regarding evidence types. - Individual Row Class for the tblEvidenceType Table")> _
Public Class cEvidenceType
    Inherits cBaseEvidenceType

#Region " New Functions "

    ''' <summary>Initializes a new Instance of the <see cref="cEvidenceType">cEvidenceType</see> class. - Uses the Default Database Connection and Global Class</summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        ' Uses the shared default database and global. The obsolete flag steers web code to the
        ' constructor that takes instances.
        MyBase.New()      'Call the default constructor
    End Sub

    ''' <summary>Initializes a new Instance of the <see cref="cEvidenceType">cEvidenceType</see> class. - Uses the specified Database Connection and Global Class</summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' Both instances go to the base class unchanged. This row class adds no members of its
        ' own.
        MyBase.New(pDB, pGlobal)        'Call the parametized constructor (specify DB and Global)
    End Sub

#End Region

End Class
