Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Constants

''' <summary>
''' Additional fields available to be customized for tracking additional case information.
''' - Collection of cCaseAdditionalField objects for tblCaseAdditionalField Table
''' </summary>
''' <remarks></remarks>
<Description("Additional fields available to be customized for tracking additional case information. - Collection of cCaseAdditionalField objects for tblCaseAdditionalField Table")> _
Public Class cCaseAdditionalFields
    Inherits cBaseCaseAdditionalFields
    ''' <summary>
    ''' 	Parameterless constructor with no inputs to allow for ORM architecture, DO NOT USE this in code!. Use the constructor with inputs instead!
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        ' Runs only the parameterless base constructor, so no database or global context is
        ' passed; it exists for the ORM alone.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Constructor for use in code; the database and global context are handed unchanged to the
    ''' base collection.
    ''' </summary>
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

End Class


''' <summary>
''' Additional fields available to be customized for tracking additional case information.
''' - Individual Row Class for the tblCaseAdditionalField Table
''' </summary>
''' <remarks></remarks>
<Description("Additional fields available to be customized for tracking additional case information. - Individual Row Class for the tblCaseAdditionalField Table")> _
Public Class cCaseAdditionalField
    Inherits cBaseCaseAdditionalField
    ''' <summary>
    ''' 	Parameterless constructor with no inputs to allow for ORM architecture, DO NOT USE this in code!. Use the constructor with inputs instead!
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Row constructor for use in code, passing the database and global context to the base row
    ''' class.
    ''' </summary>
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
End Class
