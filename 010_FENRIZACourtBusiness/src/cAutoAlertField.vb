Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo


<Description("Contains information related to auto generating tasks. - Collection of cAutoAlertField objects for tblAutoAlertField Table")> _
Public Class cAutoAlertFields
  Inherits cBaseAutoAlertFields

#Region "Constructors"

  ''' <summary>
  ''' particular constructor
  ''' does load
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)

    MyBase.New(pDB, pGlobal)
  End Sub
  ''' <summary>
  ''' default constructor
  ''' does not do a DB load unless neededByLoadBy(ids())
  ''' </summary>
  ''' <remarks></remarks>
  <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Public Sub New()
    MyBase.New()
  End Sub

#End Region

  ''' <summary>
  ''' Returns a new collection of fields whose table name matches without regard to case and whose
  ''' FieldName is psFieldName or holds it as one entry of a comma list. For example "Status,
  ''' JudgeID" matches "judgeid".
  ''' </summary>
  Public Function GetByTableNameFieldName(ByVal psFieldTableName As String, _
                                          ByVal psFieldName As String) As cAutoAlertFields
    GetByTableNameFieldName = New cAutoAlertFields(_DB_, _GlobalClass)

    'handle where vb6 look up is lower case and multiple fields per field
    Dim loField As cAutoAlertField
    Dim lsFields() As String
    For Each loField In Me
      With loField
        'Me = INCIDENT table should equal cIncident class
        If String.Compare(.FieldTableName, psFieldTableName, True) = 0 Then
          ' This skips an object already in the result, so a field that appears twice in this
          ' collection is returned once.
          If Not GetByTableNameFieldName.Contains(loField) Then
            '1-many correlation
            If .FieldName.Contains(",") Then
              lsFields = Split(.FieldName, ",")
              For Each lsField As String In lsFields
                ' Each entry is trimmed, so "A, B" matches "B". Exit For stops at the first hit,
                ' so a name listed twice still adds the field once.
                If String.Compare(lsField.Trim, psFieldName, True) = 0 Then
                  'OK return true result here
                  GetByTableNameFieldName.Add(loField)
                  ' Added is set only on the comma-list path; a single-name match leaves it as
                  ' it was. ResetAdded clears it.
                  loField.Added = True
                  Exit For
                End If
              Next
              Array.Clear(lsFields, 0, lsFields.Length)
              Array.Resize(lsFields, 0)
              lsFields = Nothing
            Else
              If String.Compare(.FieldName, psFieldName, True) = 0 Then
                GetByTableNameFieldName.Add(loField)
              End If
            End If
          End If
        End If
      End With
    Next

  End Function

  Public Sub ResetAdded()
    For Each loField As cAutoAlertField In Me
      loField.Added = False
    Next
  End Sub

  Public Shared Function PertainsToCourtTypeCaseType(ByVal autoAlertField As cAutoAlertField, ByVal thisCase As cCase) As Boolean
    If autoAlertField Is Nothing OrElse thisCase Is Nothing Then Return False

    If thisCase.CourtTypeID = 0 Then
      Return False
    ElseIf thisCase.CourtTypeID = autoAlertField.CourtTypeID OrElse autoAlertField.CourtTypeID = 0 Then
      If thisCase.CaseTypeID > 0 Then
        If autoAlertField.CaseTypeID = thisCase.CaseTypeID OrElse autoAlertField.CaseTypeID = 0 Then
          Return True 'OK require match on case type
        Else
          Return False
        End If
      Else
        If autoAlertField.CaseTypeID > 0 Then
          Return False
        Else
          Return True 'OK does not require case type match
        End If
      End If
    Else
      Return False
    End If
  End Function

  Public Shared Function ShouldAdd(ByVal autoAlertField As cAutoAlertField, ByVal thisCase As cCase) As Boolean
    If autoAlertField Is Nothing OrElse thisCase Is Nothing Then Return False
    ' AddType 1 and 2 differ only in the flag passed to the lookup; either one blocks the add
    ' when the lookup returns an alert. Any other AddType, or a Nothing argument, returns False.
    Select Case autoAlertField.AddType
      Case 0 'always add
        Return True
      Case 1 'add only if no other alerts of this type exist for this case - (do not add alert if exists)
        If thisCase.CaseAlerts.GetByAlertTypeCodeAndRequireNotDeactivated(autoAlertField.AlertTypeCode, True) IsNot Nothing Then
          Return False
        End If
        Return True
      Case 2 'add only if no other active alerts of this type exist (do not add alert if active exists)
        If thisCase.CaseAlerts.GetByAlertTypeCodeAndRequireNotDeactivated(autoAlertField.AlertTypeCode, False) IsNot Nothing Then
          Return False
        End If
        Return True
    End Select

    Return False
  End Function

End Class

''' <summary>
''' Contains information related to auto generating tasks. - Individual Row Class for the tblAutoAlertField Table
''' </summary>
<Description("Contains information related to auto generating tasks. - Individual Row Class for the tblAutoAlertField Table")> _
Partial Public Class cAutoAlertField
Inherits cBaseAutoAlertField

#Region "Fields"

Private _parser As FENRIZAParser = Nothing
Public Property Added As Boolean = False

#End Region

#Region "Properties"

Public Property Parser As FENRIZAParser
  Get
    ' The parser is created on first read. CheckConditionals disposes and clears it, so the next
    ' read builds a fresh one.
    If _parser Is Nothing Then _parser = New FENRIZAParser(False, False)
    Return _parser
  End Get
  Set(value As FENRIZAParser)
    _parser = value
  End Set
End Property

#End Region

Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)

  MyBase.New(pDB, pGlobal)
End Sub
<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
Public Sub New()
  MyBase.New()
End Sub

'internal/local implementation of parser so that it can be used in other parsings
Public Function CheckConditionals(ByVal Item As FENRIZABaseClassItem, ByVal ParentCase As cCase) As Boolean


  Try
    Dim OK_ As Boolean = True
    Try
      ' No conditional compares means the field has no conditions and passes.
      If ConditionalCompares.Length > 0 Then
        OK_ = cAutoDocketField.CompareClause(ConditionalCompares, Item, ParentCase, GlobalClass, Me, Parser)
      Else
        OK_ = True
      End If
    Catch ex As Exception
      ' A parse failure is logged as a warning, not rethrown, and counts as not matching.
      GlobalClass.LogMessage("Could not parse conditional fields on autotaskid = " & ID.ToString & " using item " & GetObjectName(Item) & " on Parent Case " & cGlobal.GetCaseString(ParentCase) & ": " & ex.Message, ex, TraceEventType.Warning, False)
      Return False
    End Try

    Return OK_
  Finally
    ' Finally runs on both returns, so the parser never outlives one call, even one assigned
    ' through the setter.
    If Not _parser Is Nothing Then
      _parser.Dispose()
      _parser = Nothing
    End If
  End Try
End Function

End Class
