Imports FENRIZA.SharedRemoting


<System.ComponentModel.Description("Stores information regarding motions on a case. - Collection of cCaseMotion objects for tblCaseMotion Table")> _
Public Class cCaseMotions
	Inherits cBaseCaseMotions
    
#Region "Class Specific Code - NOT Overwritten on Rebuild"
    
#End Region
    
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Initialize a new collection of case motions with no parent.
	''' </summary>
	''' <param name="pDB">Database that this object will write to, if left off then the Shared Database will be used
       ''' Typically pass this in so all objects are sharing the same connection (which they should do if they should be in a transaction)
       ''' You will want to share the Connection and Transaction when useing the Savable functions to prevent locking errors.
       ''' </param>
	''' <param name="pGlobal">Global object to Use (Should almost never pass this in, leave off to use the Shared one)</param>
	''' <remarks>This should be used if you are loading a collection from the table, otherwise Initialize a blank collection
       ''' of DL Objects within the Parent Object to add new children into it.
       ''' Anything added to this collection that was loaded from tblCaseMotion will want the Parent Link
       ''' to be pointing to the Parent DL object it was loaded from for CascadeSave's to work.
       ''' </remarks>
	''' <history>Generated; 11/29/2012 - 9:40:44 AM</history>
	''' -----------------------------------------------------------------------------
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Initialize a new collection of case motions with no parent.
	''' </summary>
	''' <remarks>This should be used if you are loading a collection from the table, otherwise Initialize a blank collection
	''' of DL Objects within the Parent Object to add new children into it.
	''' Anything added to this collection that was loaded from tblCaseMotion will want the Parent Link
	''' to be pointing to the Parent DL object it was loaded from for CascadeSave's to work.
	''' </remarks>
	''' <history>Generated; 11/29/2012 - 9:40:44 AM</history>
	''' -----------------------------------------------------------------------------
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub

End Class

<System.ComponentModel.Description("Stores information regarding motions on a case. - Individual Row Class for the tblCaseMotion Table")> _
Partial Public Class cCaseMotion
	Inherits cBaseCaseMotion
    
#Region "Class Specific Code - NOT Overwritten on Rebuild"
	''' <summary>
	''' Initializes a new instance of the <see cref="cCaseMotion">cCaseMotion</see> class.
	''' </summary>
	''' <param name="pDB">Database that this object will write to, if left off then the Shared Database will be used
       ''' Typically pass this in so all objects are sharing the same connection (which they should do if they should be in a transaction)
       ''' You will want to share the Connection and Transaction when useing the Savable functions to prevent locking errors.
	''' </param>
	''' <param name="pGlobal">Global object to use (Should almost never pass this in, leave off to use the Shared one)</param>
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	''' <summary>
	''' Initializes a new instance of the <see cref="cCaseMotion">cCaseMotion</see> class.
	''' </summary>
	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub
	
	''' <summary>
	''' Returns empty unless the ID is positive, this motion sits in a collection with a parent
	''' case, and that case's events contain the ID, so a motion that has not been attached yet
	''' never throws here.
	''' </summary>
	Public ReadOnly Property CaseEventICPDescription() As String
		Get
			If CaseEventID > 0 Then
				If Not ParentCaseMotions Is Nothing Then
					If Not ParentCaseMotions.ParentCase Is Nothing Then
						If ParentCaseMotions.ParentCase.CaseEvents.Contains(CaseEventID) Then
							Return ParentCaseMotions.ParentCase.CaseEvents(CaseEventID).ParentEvent.ICPDescription
						End If
					End If
				End If
			End If
			Return String.Empty
		End Get
	End Property

	''' <summary>
	''' Empty when the ID is zero or negative, or when the global motion type list has no entry
	''' for it.
	''' </summary>
	Public ReadOnly Property MotionTypeDescription() As String
		Get
			Dim ldesc As String = String.Empty
			If Me.MotionTypeID > 0 Then
                   If GlobalClass.MotionTypes.Contains(Me.MotionTypeID) Then ldesc = GlobalClass.MotionTypes(Me.MotionTypeID).Description
			End If
			Return ldesc
		End Get
	End Property

	''' <summary>
	''' Same rule as MotionTypeDescription, against the global MotionBys list.
	''' </summary>
	Public ReadOnly Property MotionByDescription() As String
		Get
			Dim ldesc As String = String.Empty
			If Me.MotionByID > 0 Then
                   If GlobalClass.MotionBys.Contains(Me.MotionByID) Then ldesc = GlobalClass.MotionBys(Me.MotionByID).Description
			End If
			Return ldesc
		End Get
	End Property

	''' <summary>
	''' Same rule as MotionTypeDescription, against the global MotionResults list.
	''' </summary>
	Public ReadOnly Property MotionResultDescription() As String
		Get
			Dim ldesc As String = String.Empty
			If Me.MotionResultID > 0 Then
                   If GlobalClass.MotionResults.Contains(Me.MotionResultID) Then ldesc = GlobalClass.MotionResults(Me.MotionResultID).Description
			End If
			Return ldesc
		End Get
	End Property

	''' <summary>
	''' Only sets Selected on items whose Display matches a stored condition exactly (case and
	''' spaces included). Items that are already selected are never cleared.
	''' </summary>
	Public Sub SelectConditions(ByVal plist As List(Of cComboItem))
		For Each s As String In ConditionList
			For Each ci As cComboItem In plist
				If ci.Display = s Then
					ci.Selected = True
				Else
				End If
			Next
		Next
	End Sub

	''' <summary>
	''' Builds a new list on each call, so changing it does not change Conditions. For example,
	''' "A|B" gives {"A", "B"}. Entries are not trimmed.
	''' </summary>
	Public ReadOnly Property ConditionList() As List(Of String)
		Get
			Dim llist As New List(Of String)
			' Without this check, Split on an empty value would return one empty entry instead
			' of none.
			If Me.Conditions.Trim.Length > 0 Then
				Dim larr() As String = Split(Me.Conditions, "|")
				For Each s As String In larr
					llist.Add(s)
				Next
				' The strings have already been copied into llist, so clearing the array
				' leaves the result intact.
				Array.Clear(larr, 0, larr.Length)
				Array.Resize(larr, 0)
				larr = Nothing
			End If
			Return llist
		End Get
	End Property

	Public Sub ClearConditions()
		Me.Conditions = String.Empty
	End Sub

	''' <summary>
	''' Blank values are ignored. The duplicate check uses exact, case-sensitive matching,
	''' unlike RemoveCondition, which ignores case and surrounding spaces.
	''' </summary>
	Public Sub AddCondition(ByVal pcond As String)
		If pcond.Trim.Length = 0 Then Exit Sub
		Dim larr() As String
		If Me.Conditions.Trim.Length > 0 Then
			larr = Split(Me.Conditions, "|")
			Dim li As Integer = Array.IndexOf(larr, pcond)
			If li >= 0 Then
				'We Already have this one, so don't add it!
				Array.Clear(larr, 0, larr.Length)
				Array.Resize(larr, 0)
				larr = Nothing
				Exit Sub
			End If
		End If
		' A separator is added only when something non-blank is already stored. For example,
		' "A" plus "B" gives "A|B", and an empty value plus "B" gives "B". Trim applies to the
		' separator and the new value together.
		Me.Conditions &= String.Format("{0}{1}", IIf(Me.Conditions.Trim.Length > 0, "|", ""), pcond).Trim
	End Sub

	Public Sub EditConditions(ByVal plist As List(Of cComboItem))
		Dim llist As List(Of String) = Me.ConditionList
           Dim lc As FENRIZA.Court.Business.cLookup = Nothing
		Dim ls As String = String.Empty
		' Walks backward so RemoveAt does not shift entries that have not been visited yet.
		For i As Integer = llist.Count - 1 To 0 Step -1
			ls = llist(i)
               lc = GlobalClass.Lookups.GetByDescription(ls, "MotionConditions")
			If lc IsNot Nothing Then
				llist.RemoveAt(i)
			End If
		Next
		lc = Nothing
		Me.Conditions = String.Join("|", llist.ToArray())
           ' Each non-blank display is passed to AddCondition, which skips values already stored.
           For Each ci As FENRIZA.Court.Business.cComboItem In plist
			If ci.Display.Trim.Length > 0 Then
				Call Me.AddCondition(ci.Display)
			End If
		Next
		llist.Clear()
	End Sub

	Public Sub RemoveCondition(ByVal pcond As String)
		If Me.Conditions.Trim.Length = 0 Then Exit Sub
		If pcond.Trim.Length = 0 Then Exit Sub
		Dim larr() As String = Split(Me.Conditions, "|")
		For i As Integer = 0 To larr.Length - 1
			' Matching ignores case and surrounding spaces, and only the first match is
			' removed.
			If String.Compare(larr(i).Trim, pcond.Trim, True) = 0 Then
				Array.Clear(larr, i, 1)
				' The cleared slot becomes Nothing and FindAll drops it. Split never yields
				' Nothing, so no other entry is lost. For example, removing "b" from "A|B|C"
				' gives "A|C", and removing the only entry gives an empty string.
				If larr.Length > 0 Then Me.Conditions = Join(Array.FindAll(larr, Function(x) x IsNot Nothing), "|")
				Exit For
			End If
		Next
           Array.Clear(larr, 0, larr.Length)
           Array.Resize(larr, 0)
           larr = Nothing
       End Sub

	''' <summary>
	''' Only the first item is used, and an empty list resets the type to 0. When a parent case
	''' exists, the ID is set only if the case offers that type. Otherwise the previous value
	''' stays unchanged.
	''' </summary>
	Public Sub SetMotionType(ByVal plist As List(Of cComboItem))
		If plist.Count > 0 Then
			If Not Me.ParentCaseMotions Is Nothing AndAlso Not Me.ParentCaseMotions.ParentCase Is Nothing Then
				Dim llist As List(Of cMotionType) = Me.ParentCaseMotions.ParentCase.GetMotionTypes
				For Each lj As cMotionType In llist
					If lj.MotionTypeID = ElvaRo.Conversion.CIntFromObj(plist(0).Value) Then
						Me.MotionTypeID = ElvaRo.Conversion.CIntFromObj(plist(0).Value)
					End If
				Next
				llist.Clear()
			Else
				' With no parent case to check against, the value is taken as given.
				Me.MotionTypeID = ElvaRo.Conversion.CIntFromObj(plist(0).Value)
			End If
		Else
			Me.MotionTypeID = 0
		End If
	End Sub

	''' <summary>
	''' Same rules as SetMotionType, checked against the case's GetMotionBys list.
	''' </summary>
	Public Sub SetMotionBy(ByVal plist As List(Of cComboItem))
		If plist.Count > 0 Then
			If Not Me.ParentCaseMotions Is Nothing AndAlso Not Me.ParentCaseMotions.ParentCase Is Nothing Then
				Dim llist As List(Of cMotionBy) = Me.ParentCaseMotions.ParentCase.GetMotionBys
				For Each lj As cMotionBy In llist
					If lj.MotionByID = ElvaRo.Conversion.CIntFromObj(plist(0).Value) Then
						Me.MotionByID = ElvaRo.Conversion.CIntFromObj(plist(0).Value)
					End If
				Next
				llist.Clear()
			Else
				Me.MotionByID = ElvaRo.Conversion.CIntFromObj(plist(0).Value)
			End If
		Else
			Me.MotionByID = 0
		End If
	End Sub

	''' <summary>
	''' Takes the first item with no check against a list, and an empty list resets the result
	''' to 0.
	''' </summary>
	Public Sub SetMotionResult(ByVal plist As List(Of cComboItem))
		If plist.Count > 0 Then
			Me.MotionResultID = ElvaRo.Conversion.CIntFromObj(plist(0).Value)
		Else
			Me.MotionResultID = 0
		End If
	End Sub
    
#End Region
    
End Class
