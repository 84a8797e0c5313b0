' Builds display text for a recusal party from the base class's name columns. Name joins them in
' last-first or first-last order with an optional middle initial, and CourtNameAndAddress wraps
' that text plus a newline in a MultiFieldString.
Partial Public Class cPartyRecusal
  Inherits cBasePartyRecusal


  <System.ComponentModel.Browsable(True)> _
  <System.ComponentModel.Description("Name of recusal party.")> _
  <System.ComponentModel.Category("Database Fields")> _
   Public Overloads ReadOnly Property Name(Optional ByVal pLastNameFirst As Boolean = True, Optional ByVal pMiddleInitialOnly As Boolean = False) As String
    Get
      If pLastNameFirst Then
        ' The middle name appears only after a non-empty first name. For example, Smith, John,
        ' Robert gives "Smith, John, Robert", or "Smith, John, R." with pMiddleInitialOnly.
        Return Me.RecusalLastOrBusinessName & ElvaRo.FENRIZAStrings.IIfStr(Not Me.RecusalFirstName Is Nothing AndAlso Me.RecusalFirstName.Length > 0, ", " & Me.RecusalFirstName & ElvaRo.FENRIZAStrings.IIfStr(Not Me.RecusalMiddleName Is Nothing AndAlso Me.RecusalMiddleName.Length > 0, ", " & If(pMiddleInitialOnly AndAlso Me.RecusalMiddleName.Length > 1, Me.RecusalMiddleName.Substring(0, 1) & ".", Me.RecusalMiddleName), ""), "")
      Else
        ' In first-last order, John Robert Smith with the initial flag gives "John R. Smith". A
        ' single-letter middle name is kept without a period.
        Return Me.RecusalFirstName & ElvaRo.FENRIZAStrings.IIfStr(Not Me.RecusalMiddleName Is Nothing AndAlso Me.RecusalMiddleName.Length > 0, " " & If(pMiddleInitialOnly AndAlso Me.RecusalMiddleName.Length > 1, Me.RecusalMiddleName.Substring(0, 1) & ".", Me.RecusalMiddleName) & " " & Me.RecusalLastOrBusinessName, ElvaRo.FENRIZAStrings.IIfStr(Not Me.RecusalFirstName Is Nothing AndAlso Me.RecusalFirstName.Length > 0, " ", "") & Me.RecusalLastOrBusinessName)
      End If
    End Get
  End Property

  <System.ComponentModel.Browsable(True)> _
  <System.ComponentModel.Description("Multi-part field for name of recusal party.")> _
   Public Overloads ReadOnly Property CourtNameAndAddress(Optional ByVal pLastNameFirst As Boolean = True, Optional ByVal pMiddleInitialOnly As Boolean = False) As patpa.MultiFieldString
    Get
      Return New patpa.MultiFieldString(Me.Name(pLastNameFirst, pMiddleInitialOnly) & ControlChars.NewLine)
    End Get
  End Property

End Class
