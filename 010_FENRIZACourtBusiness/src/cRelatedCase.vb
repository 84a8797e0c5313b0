' Row class for tblRelatedCase that maps its relation code to a lookup entry and lazily opens the
' linked child case, closing it again on Dispose.
Imports System.Data.SqlClient
Imports FENRIZA.SharedRemoting


<System.ComponentModel.Description("Table which links one case to another with a reason stated. - Individual Row Class for the tblRelatedCase Table")> _
Public Class cRelatedCase
   Inherits cBaseRelatedCase

   Private _relatedCase As cCase = Nothing

   Public ReadOnly Property CaseRelationLookup() As cLookup
     Get
       ' The group is matched case-insensitively and the code exactly; returns Nothing if no entry
       ' matches.
       Return (From x In CType(GlobalClass.Lookups, IEnumerable(Of cLookup)) Where String.Compare(x.LookupGroup, "caserelationshiptype", True) = 0 AndAlso x.Code = Me.Relation).FirstOrDefault

     End Get
   End Property

   Public ReadOnly Property RelatedCase() As cCase
     Get
       ' The case is opened once, on first access; an ID of zero or less leaves it Nothing.
       If _relatedCase Is Nothing AndAlso ChildCaseID > 0 Then
         _relatedCase = GlobalClass.OpenGlobalCase(ChildCaseID)
       End If
       Return _relatedCase
     End Get
   End Property

   Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
     MyBase.New(pDB, pGlobal)
   End Sub
   

   <System.Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
   Public Sub New()
     MyBase.new()
   End Sub


   Public Overrides Sub Dispose()
     If _relatedCase IsNot Nothing Then
       ' The field is cleared afterwards so a repeated Dispose does not close the case twice.
       GlobalClass.CloseGlobalCase(_relatedCase, False)
       _relatedCase = Nothing
     End If
     MyBase.Dispose()
   End Sub

 End Class
