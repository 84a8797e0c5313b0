Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Constants


''' <summary>
''' Stores information regarding time spent by the a probation officer on this probation.
''' - Collection of cCaseChargeProbationDosage objects for tblCaseChargeProbationDosage Table
''' </summary>
''' <remarks></remarks>
<Description("Stores information regarding time spent by the a probation officer on this probation. - Collection of cCaseChargeProbationDosage objects for tblCaseChargeProbationDosage Table")> _
Public Class cCaseChargeProbationDosages
    Inherits cBaseCaseChargeProbationDosages
    ''' <summary>
    ''' Parameterless constructor with no inputs to allow for ORM architecture, DO NOT USE this in code!. Use the constructor with inputs instead!
    ''' </summary>
    ''' <remarks></remarks>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        ' Only the parameterless base constructor runs, so no database or global context is
        ' passed; the Obsolete attribute keeps it for the ORM alone.
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Constructor for use in code; the database and global context go straight to the base
    ''' collection class.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
End Class
''' <summary>
''' Stores information regarding time spent by the a probation officer on this probation.
''' - Individual Row Class for the tblCaseChargeProbationDosage Table
''' </summary>
''' <remarks></remarks>
<Description("Stores information regarding time spent by the a probation officer on this probation. - Individual Row Class for the tblCaseChargeProbationDosage Table")> _
Public Class cCaseChargeProbationDosage
    Inherits cBaseCaseChargeProbationDosage
    ''' <summary>
    ''' Parameterless constructor with no inputs to allow for ORM architecture, DO NOT USE this in code!. Use the constructor with inputs instead!
    ''' </summary>
    ''' <remarks></remarks>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Same rule as the collection: build rows in code with this overload so the base row class
    ''' gets the database and global context.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
End Class
