Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

' ReSharper disable InconsistentNaming


''' <summary>
''' Contains the MotionBy choices for a motion per courttype/casetype. - Collection of cMotionBy objects for tblMotionBy Table
''' </summary>
''' <remarks>
''' <para><b>Cls ID:</b> 121</para>
''' <para><b>Tbl ID:</b> 93</para>
''' </remarks>
<Description("Contains the MotionBy choices for a motion per courttype/casetype. - Collection of cMotionBy objects for tblMotionBy Table")>
Public Class cMotionBys
  Inherits cBaseMotionBys

#Region " Constructors "

  ''' <summary>
  ''' Both arguments pass straight through. Choosing between shared and supplied database or
  ''' globals is left to the base class.
  ''' </summary>
  Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  ''' <summary>
  ''' not used - used by class factory methods only - DO NOT USE DIRECTLY<br/>
  ''' this method is also marked obselete
  ''' </summary>
  ''' <remarks></remarks>
  <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
  Public Sub New()
    ' not used - used by class factory methods only - DO NOT USE DIRECTLY
  End Sub

#End Region

#Region " Public Methods "

  ''' <summary>
  '''     Gets the Motion Bys contained within the collection for a particular MotionType
  ''' </summary>
  ''' <param name="pcourtTypeID">CourtTypeID to fetch motion bys for </param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function GetMotionBys(pcourtTypeID As Int32, pCaseTypeID As Int32) As List(Of cMotionBy)
    Dim clist = New List(Of cMotionBy)()
    ' Sort runs before filtering, and the filter walks the collection in order, so the returned
    ' lists keep the order Sort leaves.
    Sort("Description")
    ' Fallback order for court 3 and case 7: rows with 3/7 if any exist, otherwise rows with
    ' 3/0, and rows with 0/0 only when no row has court 3. If court 3 has rows but none with
    ' case 7 or case 0, the result is an empty list, not the 0/0 rows.
    If pcourtTypeID > 0 Then
      If ContainsCourtTypeID(pcourtTypeID) Then
        If pCaseTypeID > 0 Then
          If ContainsCourtTypeIDAndCaseTypeID(pcourtTypeID, pCaseTypeID) Then
            Return GetByCourtTypeID_CaseTypeID(pcourtTypeID, pCaseTypeID)
          Else
            Return GetByCourtTypeID_CaseTypeID(pcourtTypeID, 0)
          End If
        Else
          Return GetByCourtTypeID_CaseTypeID(pcourtTypeID, 0)
        End If
      Else
        Return GetByCourtTypeID_CaseTypeID(0, 0)
      End If
    Else
      Return GetByCourtTypeID_CaseTypeID(0, 0)
    End If
  End Function

  ''' <summary>
  ''' A new list is returned on every call. It is empty when nothing matches and never Nothing.
  ''' </summary>
  Private Function GetByCourtTypeID_CaseTypeID(pcourtTypeID As Integer, pCaseTypeID As Integer) As List(Of cMotionBy)
    Dim clist = New List(Of cMotionBy)()
    For Each motionBy As cMotionBy In Me
      If motionBy.CourtTypeID = pcourtTypeID AndAlso motionBy.CaseTypeID = pCaseTypeID Then clist.Add(motionBy)
    Next
    Return clist
  End Function

  ''' <summary>
  ''' Any case type counts here, including 0. This is a linear scan of the whole collection.
  ''' </summary>
  Public Function ContainsCourtTypeID(pCourtTypeID As Integer) As Boolean
    For Each motionBy As cMotionBy In Me
      If motionBy.CourtTypeID = pCourtTypeID Then Return True
    Next
    Return False
  End Function

  Public Function ContainsCourtTypeIDAndCaseTypeID(pCourtTypeID As Integer, pCaseTypeID As Integer) As Boolean
    For Each motionBy As cMotionBy In Me
      If motionBy.CourtTypeID = pCourtTypeID AndAlso motionBy.CaseTypeID = pCaseTypeID Then Return True
    Next
    Return False
  End Function


#End Region
End Class

''' <summary>
''' Contains the MotionBy choices for a motion per courttype/casetype. - Individual Row Class for the tblMotionBy Table
''' </summary>
''' <remarks>
''' <para><b>Cls ID:</b> 121</para>
''' <para><b>Tbl ID:</b> 93</para>
''' </remarks>
<Description("Contains the MotionBy choices for a motion per courttype/casetype. - Individual Row Class for the tblMotionBy Table")>
Public Class cMotionBy
  Inherits cBaseMotionBy

#Region " Constructors "

  ''' <summary>
  ''' Both arguments pass straight through. The parameterless constructor is for the class factory
  ''' only.
  ''' </summary>
  Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  ''' <summary>
  ''' This is used for the class factory method only, DO NOT USE DIRECTLY use the cGlobal.GetObjectByClassID(ID) instead.  
  ''' an internal unique ID is assigned specifically for this object instantiation, then removed when the object is destroyed.<br/>
  ''' This method is also marked Obsolete
  ''' </summary>
  ''' <remarks></remarks>
  <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
  Public Sub New()
  End Sub

#End Region

#Region " Public Methods "

#End Region

End Class
