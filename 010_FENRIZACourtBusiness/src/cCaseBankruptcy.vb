' Row class for tblCaseBankruptcy that adds ParentCase. ParentCase prefers the cCase that owns the
' row's parent collection; failing that, it opens the case by CaseID through GlobalClass and
' caches that result.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
''' -----------------------------------------------------------------------------
''' Project	 : CourtDataLayer
''' Class	 : cCaseBankruptcy
''' -----------------------------------------------------------------------------
''' <summary>
'''Stores case bankruptcy information. - Individual Row Class for the tblCaseBankruptcy Table
''' </summary>
''' <history>
''' 	[Administrator]	10/2/2009	Created
''' </history>
''' <CodeTemplate>Table_Item</CodeTemplate>
<System.ComponentModel.Description("Stores case bankruptcy information. - Individual Row Class for the tblCaseBankruptcy Table")> _
Public Class cCaseBankruptcy
    Inherits cBaseCaseBankruptcy
#Region " Class Definition "
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
#End Region
#Region "Other User Created DB Fields"
    ''' <summary>
    ''' Holds only the case opened through GlobalClass; a case taken from the parent collection is
    ''' never stored here.
    ''' </summary>
    Private _ParentCase As cCase = Nothing
    Public ReadOnly Property ParentCase() As cCase
        Get
            If _ParentCase Is Nothing Then
                If Not ParentCollection Is Nothing Then
                    If Not ParentCollection.ParentItem Is Nothing Then
                        If TypeOf (ParentCollection.ParentItem) Is cCase Then
                            ' Returned without caching, so every read walks the collection chain
                            ' again and reflects the current owner.
                            Return ParentCollection.ParentItem
                        End If
                    End If
                End If
            End If
            ' A CaseID of zero or less skips the lookup, and the property returns Nothing.
            If _ParentCase Is Nothing AndAlso CaseID > 0 Then
                _ParentCase = GlobalClass.OpenGlobalCase(CaseID)
            End If
            Return _ParentCase
        End Get
    End Property
#End Region
End Class
