Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
''' <summary>
''' The collection itself adds no behaviour to its base class; only the two constructors live
''' here, and new code should use the parameterized one.
''' </summary>
<Description("Holds Information related to Batch Scanning - Collection of cBatch objects for tblBatch Table")>
Public Class cBatchs
    Inherits cBaseBatchs

#Region "Constructors"
    ''' <summary>
    ''' Default constructor, replaced by parameterized constructor because the global FENRIZADatabase object is passed
    ''' </summary>
    ''' 
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The shared database and global objects go straight to the base class, which holds
        ' them for the rows it loads.
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Kept only for callers that build the collection with no database or global object.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region


End Class
