''' <summary>Contains information regarding evidence types. - Collection of cEvidenceType objects for tblEvidenceType Table</summary>
<System.ComponentModel.Description("Contains information regarding evidence types. - Collection of cEvidenceType objects for tblEvidenceType Table")> _
Public Class cEvidenceTypes
    Inherits cBaseEvidenceTypes

#Region " New Functions "

    ''' <summary>Initializes a new Instance of the <see cref="cEvidenceTypes">cEvidenceTypes</see> class. - Uses the Default Database Connection and Global Class</summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        ' Kept for callers that use the shared default database and global. The attribute warns
        ' callers off it because the web host has to pass its own instances.
        MyBase.New()      'Call the default constructor
    End Sub

    ''' <summary>Initializes a new Instance of the <see cref="cEvidenceTypes">cEvidenceTypes</see> class. - Uses the specified Database Connection and Global Class</summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' All loading and lookup logic lives in the base class. This subclass only forwards the
        ' two instances it is given.
        MyBase.New(pDB, pGlobal)        'Call the parametized constructor (specify DB and Global)
    End Sub

#End Region

End Class
