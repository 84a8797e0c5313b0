Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Collections

Imports System.ComponentModel

#Region "Single Object"

''' <summary>
''' cBaseMotionResult Class for MotionResult - Not Intended to be instantiated directly.
''' Instead, use the code-behind classes that are typed to inherit from this class.
''' </summary>
<FENRIZATableInfo("tblMotionResult", _
   "Stores info for the results of a motion", _
   FENRIZATableInfo.eClassType.Normal, _
   FENRIZATableInfo.eCollectionOrItem.Item, _
   SingleClassName:="cMotionResult", _
   CollectionClassName:="cMotionResults", _
   IsAdminClass:=True, _
   HasGlobalPointer:=True)> _
   Public MustInherit Class cBaseMotionResult : Inherits FENRIZABaseClassItem

#Region " Members and Accessor Properties "

   '   Having a direct reference to the global object makes things run 
   '   a little faster for classes with global pointers, and does not 
   '   interfere with any existing or new remoting techniques.
   Protected _GlobalClass As cGlobal = Nothing
   ''' <summary>
   ''' Falls back to Globals when no instance global was given, and again after Dispose clears
   ''' _GlobalClass.
   ''' </summary>
   Public ReadOnly Property GlobalClass() As cGlobal
      Get
         If (_GlobalClass IsNot Nothing) Then
            Return _GlobalClass
         Else
            Return Globals
         End If
      End Get
   End Property

#End Region

#Region "Constructor(s)"

   ''' <summary>
   ''' Create a new object with the option of passing in a database and eventually a global class
   ''' </summary>
   ''' <param name="pDB">A database class that is to be used to connect to the database</param>
   ''' <param name="pGlobal">A global class that is to be used with this object's collection class</param>
   Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)

      ' With no explicit MyBase.New call, VB runs the base's parameterless constructor first.
      ' pGlobal is kept only when it differs from Globals.
      If Not pGlobal Is Nothing AndAlso Not pGlobal Is Globals Then
         _GlobalClass = pGlobal
      End If

      ' Only a database that is neither Nothing nor the shared Database is stored. The others
      ' leave _DB_ as the base set it.
      If Not pDB Is Nothing AndAlso Not pDB Is Database Then
         _DB_ = pDB
      End If

      ' Init runs after both assignments, so overrides of Init can already use them.
      Init()

   End Sub

   ''' <summary>
   ''' Creates a new object with the ability to uncouple this object from a specific database at instantiation
   ''' </summary>
   Public Sub New()
      MyBase.New()

      Init()

   End Sub

#End Region

   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      MyBase.Dispose(disposing)
      ' Cleared after the base dispose, so GlobalClass then returns Globals.
      _GlobalClass = Nothing
   End Sub

End Class

#End Region
