Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

' ReSharper disable InconsistentNaming


''' <summary>
''' Stores info for the results of a motion - Collection of cMotionResult objects for tblMotionResult Table
''' </summary>
''' <remarks>
''' <para><b>Cls ID:</b> 134</para>
''' <para><b>Tbl ID:</b> 106</para>
''' </remarks>
<Description("Stores info for the results of a motion - Collection of cMotionResult objects for tblMotionResult Table")>
Public Class cMotionResults
  Inherits cBaseMotionResults

#Region " Constructors "

  ''' <summary>
  ''' Both arguments pass unchanged to the base collection. Any choice between shared and supplied
  ''' database or globals is made there.
  ''' </summary>
  Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  ''' <summary>
  ''' not used - used by class factory methods only - DO NOT USE DIRECTLY<br/>
  ''' this method is also marked obselete
  ''' </summary>
  ''' <remarks></remarks>
  <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Public Sub New()
    ' not used - used by class factory methods only - DO NOT USE DIRECTLY
  End Sub

#End Region

End Class

''' <summary>
''' Stores info for the results of a motion - Individual Row Class for the tblMotionResult Table
''' </summary>
''' <remarks>
''' <para><b>Cls ID:</b> 134</para>
''' <para><b>Tbl ID:</b> 106</para>
''' </remarks>
<Description("Stores info for the results of a motion - Individual Row Class for the tblMotionResult Table")> _
Public Class cMotionResult
  Inherits cBaseMotionResult

#Region " Constructors "

  ''' <summary>
  ''' Both arguments pass unchanged to the base record. The parameterless constructor below is for
  ''' the class factory, and its Obsolete message says it fails on the web.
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
  <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Public Sub New()
  End Sub

#End Region

End Class
