Imports System.ComponentModel

''' <summary>
''' Holds data for bond actions that may be performed on a casebond.
''' Inherits From cBaseBondAction
''' </summary>
''' <remarks></remarks>
<Description("Holds data for bond actions that may be performed on a casebond. - Individual Row Class for the tblBondAction Table")> _
Public Class cBondAction
    Inherits cBaseBondAction

    ''' <summary>
    ''' Initializes a new instance of the <see cref="cBondAction" /> class.
    ''' </summary>
    ''' <param name="pDB">reference to the database class</param>
    ''' <param name="pGlobal">reference to the global class</param>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.new(pDB, pGlobal)
        'Leave this EMPTY
    End Sub

    ''' <summary>
    ''' This constructor should NOT be used directly on classes that inherit from cBaseTable, both New() and New(_DB_,_GlobalClass) should be exlcuded
    ''' if you need access to _DB_ or GlobalClass, from a class inheriting from this one, use the other constructor
    ''' </summary>
    <System.Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.new()
        'Leave this EMPTY
    End Sub

End Class 'cBondAction

''' <summary>
''' Collection of cBondAction objects
''' </summary>
''' <remarks></remarks>
<Description("Holds data for bond actions that may be performed on a casebond. - Collection of cBondAction objects for tblBondAction Table")> _
Public Class cBondActions
    Inherits cBaseBondActions

    ''' <summary>
    ''' Instantiates the class
    ''' </summary>
    ''' <param name="pDB">reference to the database class</param>
    ''' <param name="pGlobal">reference to the global class</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.new(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    ''' </summary>
    <System.Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.new()
    End Sub 'New

    ''' <summary>
    ''' Returns cBondAction from the current collection based on the supplied undo bond action
    ''' </summary>
    ''' <param name="pundoBondAction">undo bond action</param>
    ''' <returns>cBondAction</returns>
    Public Function GetByUndoBondAction(pundoBondAction As String) As cBondAction
        ' Linear scan with a case-insensitive compare that returns the first match in
        ' collection order, or Nothing when no item matches. A Nothing argument matches an
        ' item whose UndoBondAction is also Nothing, because String.Compare treats two null
        ' strings as equal.
        For Each DA In Me
            If String.Compare(DA.UndoBondAction, pundoBondAction, True) = 0 Then Return DA
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns cBondAction from the current collection based on the supplied bond action
    ''' </summary>
    ''' <param name="pbondAction">Bond action</param>
    Public Function GetByBondAction(pbondAction As String) As cBondAction
        For Each DA In Me
            ' Same rules as GetByUndoBondAction, applied to BondAction: the first
            ' case-insensitive match wins, and Nothing is returned when none matches.
            If String.Compare(DA.BondAction, pbondAction, True) = 0 Then Return DA
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns List of cBondActions
    ''' </summary>
    Public Function GetByIDList(ids As List(Of Integer)) As cBondActions
        ' The result uses this collection's database and global class. Its order follows this
        ' collection, not the ids list, and duplicate ids add nothing extra. An empty list
        ' gives an empty collection, and a Nothing list throws NullReferenceException at
        ' Contains.
        Dim retColl As New cBondActions(_DB, Me.GlobalClass)
        For Each ba In Me
            ' List.Contains is a linear search, so the cost grows with the item count times
            ' the id count.
            If ids.Contains(ba.ID) Then retColl.Add(ba)
        Next
        Return retColl
    End Function

End Class 'cBondActions
