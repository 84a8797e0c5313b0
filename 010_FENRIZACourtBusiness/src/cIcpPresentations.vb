' Builds the quick-link and sentencing button lists shown for a case in court, choosing between a
' stored presentation and built-in defaults. Default buttons come from the global lookups. They
' are built once per instance into private caches, and each read hands out new button objects
' built from the cached ones, so callers can change them. For a given case and event type,
' GetIncourtPresentation walks a fallback chain over the global presentations. When one is found,
' its button entries are applied by name onto the defaults. Otherwise the defaults are returned,
' and sentencing buttons are first shown or hidden by global settings, then hidden further by the
' court type's sentencing format.
Imports FENRIZA.SharedRemoting
Imports ElvaRo.Conversion

<ComponentModel.Description("Stores information about how to display icp - Collection of cIcpPresentation objects for tblIcpPresentation Table")>
Public Class cIcpPresentations
    Inherits cBaseIcpPresentations

    ''' <summary>
    ''' Cache of default quick-link buttons. It is Nothing until first read through
    ''' DefaultQuickLinksButtons, and again after Dispose. Its items are never handed out directly.
    ''' </summary>
    Private _defaultQLButtons As List(Of QuickLinkButton)
    ''' <summary>
    ''' Cache of default sentencing buttons, with the same lifecycle and copy rule as the quick-link
    ''' cache.
    ''' </summary>
    Private _defaultSentencingButtons As List(Of SentencingButton)

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

    Private ReadOnly Property DefaultQuickLinksButtons As List(Of QuickLinkButton)
        Get
            ' The list is created before loading. A lookup group with no rows therefore leaves an
            ' empty list that counts as loaded, and the lookups are not queried again on later
            ' reads.
            If _defaultQLButtons Is Nothing Then
                _defaultQLButtons = New List(Of QuickLinkButton)
                LoadQuickLinkButtons_Default()
            End If

            ' Callers change Visible and apply presentation values to the buttons they receive, so
            ' each read returns new button objects built from the cached ones. Handing out the
            ' cached objects would let one case's changes leak into the defaults seen by the next
            ' call.
            Return GetCopyOfDefaultQLButtons()
        End Get
    End Property

    Private ReadOnly Property DefaultSentencingButtons As List(Of SentencingButton)
        Get
            If _defaultSentencingButtons Is Nothing Then
                _defaultSentencingButtons = New List(Of SentencingButton)
                LoadSentencingButtons_Default()
            End If

            Return GetCopyOfDefaultSentencingButtons()
        End Get
    End Property

    ''' <summary>
    ''' Builds a new list holding one new QuickLinkButton per cached entry, in cached order. It
    ''' expects the cache to be non-Nothing, which the DefaultQuickLinksButtons getter ensures
    ''' before calling it.
    ''' </summary>
    Private Function GetCopyOfDefaultQLButtons() As List(Of QuickLinkButton)
        Dim toReturn As New List(Of QuickLinkButton)
        For i As Integer = 0 To _defaultQLButtons.Count - 1
            toReturn.Add(New QuickLinkButton(_defaultQLButtons(i)))
        Next
        Return toReturn
    End Function

    Private Function GetCopyOfDefaultSentencingButtons() As List(Of SentencingButton)
        Dim toReturn As New List(Of SentencingButton)
        For i As Integer = 0 To _defaultSentencingButtons.Count - 1
            toReturn.Add(New SentencingButton(_defaultSentencingButtons(i)))
        Next
        Return toReturn
    End Function


    ''' <summary>
    ''' Fills the cache from lookups in the ICPQuickLinkButtons group, ordered by DisplayOrder after
    ''' conversion with CIntFromObj. OrderBy is stable, so lookups with equal order keep their order
    ''' from GlobalClass.Lookups. For example, display orders 3, 1, 1 give the two 1s first, in
    ''' lookup order, then the 3.
    ''' </summary>
    Private Sub LoadQuickLinkButtons_Default()
        Dim lookup As cLookup
        Dim toOrder As List(Of cLookup) = GlobalClass.Lookups.Where(Function(x) x.LookupGroup = "ICPQuickLinkButtons").OrderBy(Function(x) CIntFromObj(x.DisplayOrder)).ToList
        Dim qlButton As QuickLinkButton = Nothing

        For i As Integer = 0 To toOrder.Count - 1
            lookup = toOrder(i)
            qlButton = New QuickLinkButton(lookup)
            _defaultQLButtons.Add(qlButton)
        Next

        toOrder.Clear()
        toOrder = Nothing
    End Sub

    ''' <summary>
    ''' Same as the quick-link loader but reads the ICPSentencingButtons group. The resulting
    ''' buttons are matched later by TabName rather than Name.
    ''' </summary>
    Private Sub LoadSentencingButtons_Default()
        Dim lookup As cLookup
        Dim toOrder As List(Of cLookup) = GlobalClass.Lookups.Where(Function(x) x.LookupGroup = "ICPSentencingButtons").OrderBy(Function(x) CIntFromObj(x.DisplayOrder)).ToList
        Dim sentencingButton As SentencingButton = Nothing

        For i As Integer = 0 To toOrder.Count - 1
            lookup = toOrder(i)
            sentencingButton = New SentencingButton(lookup)
            _defaultSentencingButtons.Add(sentencingButton)
        Next

        toOrder.Clear()
        toOrder = Nothing
    End Sub

    ''' <summary>
    ''' A found presentation takes precedence over the defaults. Its entries are applied to the
    ''' defaults, and neither the settings pass nor the court-type pass runs on that branch. theCase
    ''' must not be Nothing, because its IDs are read before any check.
    ''' </summary>
    Public Function GetSentencingButtons(theCase As cCase, eventTypeID As Integer) As List(Of SentencingButton)
        Dim sentencingButtons As List(Of SentencingButton) = Nothing

        Dim incourtPresentation As cIcpPresentation = GetIncourtPresentation(theCase.CourtTypeID, theCase.CaseTypeID, eventTypeID)
        If incourtPresentation IsNot Nothing Then
            'get the cIcpPresentationSentencingButtons from the icp coll and return list
            sentencingButtons = GetSentenceButtons(incourtPresentation)
        Else
            'return the defaults
            sentencingButtons = DefaultSentencingButtons
            ' Settings run first and court type second. A tab hidden by the court type therefore
            ' stays hidden even when its setting turns it on; reversing the order would let
            ' settings show those tabs again.
            UpdateSentencingButtonsPerHardCodedDefaults(sentencingButtons, theCase.CourtTypeID)
            UpdateSentencingTabsByCourtType(sentencingButtons, theCase)
        End If

        Return sentencingButtons
    End Function

    ''' <summary>
    ''' Compares tab names exactly and case-sensitively against the upper-case names in arr. A
    ''' button whose tab name differs only in case keeps the Visible value it was loaded with. Only
    ''' the first button with each name is changed. A tab not listed in arr, or a listed name with
    ''' no button, is left alone.
    ''' </summary>
    Private Sub UpdateSentencingButtonsPerHardCodedDefaults(ByVal list As List(Of SentencingButton), ByVal courtTypeID As Integer)
        Dim sentencingButton As SentencingButton = Nothing

        Dim arr As String() = New String() {"PROBATION",
                            "CONFINEMENT (MAX)",
                            "CONFINEMENT (MIN)",
                            "SUSPENDED",
                            "CREDIT TIME SERVED",
                            "DRUG TERM",
                            "DL SUSPENSION",
                            "DL RESTRICTION",
                            "COMMUNITY CONTROL",
                            "COMMUNITY SERVICE",
                            "PROVISIONS",
                            "SENTENCE STATUS"}

        Dim item As String = String.Empty


        For i As Integer = 0 To arr.Count - 1
            item = arr(i)
            sentencingButton = (From t In list
                                  Where t.TabName = item).FirstOrDefault()
            If sentencingButton IsNot Nothing Then
                'change the value (visible = true/false) depending on the item
                Select Case sentencingButton.TabName
                    Case "PROBATION"
                        ' Each matched tab's Visible is replaced by its setting, overriding
                        ' whatever the lookup-built button started with.
                        sentencingButton.Visible = GlobalClass.Settings.ICTABProbation()
                    Case "CONFINEMENT (MAX)"
                        sentencingButton.Visible = GlobalClass.Settings.ICTABConfineMax()
                    Case "CONFINEMENT (MIN)"
                        sentencingButton.Visible = GlobalClass.Settings.ICTABConfineMin()
                    Case "SUSPENDED"
                        sentencingButton.Visible = GlobalClass.Settings.ICTABSuspended()
                    Case "CREDIT TIME SERVED"
                        sentencingButton.Visible = GlobalClass.Settings.ICTABCredit()
                    Case "DRUG TERM"
                        sentencingButton.Visible = GlobalClass.Settings.ICTABDrug()
                    Case "DL SUSPENSION"
                        sentencingButton.Visible = GlobalClass.Settings.ICTABDLSus()
                    Case "DL RESTRICTION"
                        sentencingButton.Visible = GlobalClass.Settings.ICTABDLRes()
                    Case "COMMUNITY CONTROL"
                        sentencingButton.Visible = GlobalClass.Settings.ICTABCommunity()
                    Case "COMMUNITY SERVICE"
                        sentencingButton.Visible = GlobalClass.Settings.ICTABCommService()
                    Case "PROVISIONS"
                        sentencingButton.Visible = GlobalClass.Settings.ICTABProvNotes()
                    Case "SENTENCE STATUS"
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Unlike the settings pass, names here are compared in lower case, so case differences in
    ''' TabName do not matter. Only the Juvenile and Traffic formats change anything, and only by
    ''' hiding buttons, never showing them. Any other format, or a case or presentation that is
    ''' Nothing, leaves the list as it is.
    ''' </summary>
    Private Sub UpdateSentencingTabsByCourtType(ByVal list As List(Of SentencingButton), ByVal tcase As cCase)
        If tcase Is Nothing Then Exit Sub
        If tcase.CourtTypePresentation Is Nothing Then Exit Sub

        Select Case tcase.CourtTypePresentation.SentencingFormat.ToLower()
            ' Juvenile hides six tabs. Among the tabs named in the settings pass, Probation,
            ' Credit Time Served, DL Suspension, Community Service, Provisions and Sentence Status
            ' keep whatever visibility that pass gave them.
            Case "Juvenile".ToLower()
                ' A tab named in this block that is missing from the defaults is skipped.
                ' FirstOrDefault returns Nothing for a missing one.
                Dim sentencingButton = (From t In list
                        Where t.TabName.ToLower() = "Confinement (Max)".ToLower()).FirstOrDefault()
                If sentencingButton IsNot Nothing Then sentencingButton.Visible = False


                sentencingButton = (From t In list
                        Where t.TabName.ToLower() = "Confinement (Min)".ToLower()).FirstOrDefault()
                If sentencingButton IsNot Nothing Then sentencingButton.Visible = False

                sentencingButton = (From t In list
                        Where t.TabName.ToLower() = "Suspended".ToLower()).FirstOrDefault()
                If sentencingButton IsNot Nothing Then sentencingButton.Visible = False

                sentencingButton = (From t In list
                        Where t.TabName.ToLower() = "Drug Term".ToLower()).FirstOrDefault()
                If sentencingButton IsNot Nothing Then sentencingButton.Visible = False

                sentencingButton = (From t In list
                        Where t.TabName.ToLower() = "Community Control".ToLower()).FirstOrDefault()
                If sentencingButton IsNot Nothing Then sentencingButton.Visible = False

                sentencingButton = (From t In list
                        Where t.TabName.ToLower() = "DL Restriction".ToLower()).FirstOrDefault()
                If sentencingButton IsNot Nothing Then sentencingButton.Visible = False
            ' Traffic hides eight tabs. Among the tabs named in the settings pass, only DL
            ' Suspension, DL Restriction, Community Service and Sentence Status keep the
            ' visibility that pass gave them.
            Case "Traffic".ToLower()
                Dim sentencingButton = (From t In list
                     Where t.TabName.ToLower() = "Probation".ToLower()).FirstOrDefault()
                If sentencingButton IsNot Nothing Then sentencingButton.Visible = False

                sentencingButton = (From t In list
                     Where t.TabName.ToLower() = "Confinement (Max)".ToLower()).FirstOrDefault()
                If sentencingButton IsNot Nothing Then sentencingButton.Visible = False

                sentencingButton = (From t In list
                        Where t.TabName.ToLower() = "Confinement (Min)".ToLower()).FirstOrDefault()
                If sentencingButton IsNot Nothing Then sentencingButton.Visible = False

                sentencingButton = (From t In list
                     Where t.TabName.ToLower() = "Suspended".ToLower()).FirstOrDefault()
                If sentencingButton IsNot Nothing Then sentencingButton.Visible = False

                sentencingButton = (From t In list
                        Where t.TabName.ToLower() = "Credit Time Served".ToLower()).FirstOrDefault()
                If sentencingButton IsNot Nothing Then sentencingButton.Visible = False

                sentencingButton = (From t In list
                     Where t.TabName.ToLower() = "Drug Term".ToLower()).FirstOrDefault()
                If sentencingButton IsNot Nothing Then sentencingButton.Visible = False

                sentencingButton = (From t In list
                     Where t.TabName.ToLower() = "Community Control".ToLower()).FirstOrDefault()
                If sentencingButton IsNot Nothing Then sentencingButton.Visible = False

                sentencingButton = (From t In list
                     Where t.TabName.ToLower() = "Provisions".ToLower()).FirstOrDefault()
                If sentencingButton IsNot Nothing Then sentencingButton.Visible = False
        End Select
    End Sub

  ''' <summary>
  ''' Uses the same presentation lookup as GetSentencingButtons, but the default branch applies no
  ''' settings or court-type visibility. Defaults come back in lookup DisplayOrder, while the
  ''' presentation branch returns them ordered by Sequence.
  ''' </summary>
  Public Function GetQuickLinkButtons(theCase As cCase, eventTypeID As Integer) As List(Of QuickLinkButton)
    Dim quickLinkButtons As List(Of QuickLinkButton) = Nothing

    Dim incourtPresentation As cIcpPresentation = GetIncourtPresentation(theCase.CourtTypeID, theCase.CaseTypeID, eventTypeID)
    If incourtPresentation IsNot Nothing Then
      'get the cIcpPresentationQuickLinksButtons from the icp coll and return list
      quickLinkButtons = GetQuickLinkButtons(incourtPresentation)
    Else
      'return the defaults
      quickLinkButtons = DefaultQuickLinksButtons
    End If

    Return quickLinkButtons
  End Function

  ''' <summary>
  ''' Example with court type 2, case type 5 and event 7. It tries case 5 with event 7, then case 5
  ''' with event 0, then court 2 with event 7, then court 2 with event 0, then event 7 with court
  ''' and case both 0. The case-type stages ignore a presentation's court type, and the court-type
  ''' stages ignore its case type. An ID of zero or less skips every stage that needs it, so all
  ''' three at zero return Nothing. When several presentations match within a stage, the first in
  ''' GlobalClass.IcpPresentations wins.
  ''' </summary>
  Public Function GetIncourtPresentation(ByVal courtTypeID As Integer, ByVal caseTypeID As Integer, ByVal eventTypeID As Integer) As cIcpPresentation
    'pull the most applicable incourtPresentation per case and court type when multiple exist for the same case type and/or court type
    'use case type and event type to get the proper iccp, if not found then
    'use case type to get the proper iccp (event type is Nothing), if not found then
    'use court type and event type to get the proper iccp (case type is Nothing), if not found then
    'use the court type to get the proper iccp (event and case types are Nothing), if not found then
    'use the event to get the proper iccp (case and court types are Nothing), if not found then
    'return nothing and use the default incp

    Dim incourtPresentation As cIcpPresentation = Nothing
    Dim courtTypeIDLocal As Integer = courtTypeID
    Dim caseTypeIDLocal As Integer = caseTypeID
    Dim eventTypeIDLocal As Integer = 0
    eventTypeIDLocal = eventTypeID
    If caseTypeIDLocal > 0 AndAlso eventTypeIDLocal > 0 Then
      incourtPresentation = GlobalClass.IcpPresentations.Where(Function(x) x.CaseTypeID = caseTypeIDLocal AndAlso x.EventTypeID = eventTypeIDLocal).FirstOrDefault()
    End If
    If incourtPresentation Is Nothing Then
      If caseTypeIDLocal > 0 Then
        incourtPresentation = GlobalClass.IcpPresentations.Where(Function(x) x.CaseTypeID = caseTypeIDLocal AndAlso x.EventTypeID = 0).FirstOrDefault()
      End If
      If incourtPresentation Is Nothing Then
        If courtTypeIDLocal > 0 AndAlso eventTypeIDLocal > 0 Then
          incourtPresentation = GlobalClass.IcpPresentations.Where(Function(x) x.CourtTypeID = courtTypeIDLocal AndAlso x.EventTypeID = eventTypeIDLocal).FirstOrDefault()
        End If
        If incourtPresentation Is Nothing Then
          If courtTypeIDLocal > 0 Then
            incourtPresentation = GlobalClass.IcpPresentations.Where(Function(x) x.CourtTypeID = courtTypeIDLocal AndAlso x.EventTypeID = 0).FirstOrDefault()
          End If
          If incourtPresentation Is Nothing Then
            If eventTypeIDLocal > 0 Then
              incourtPresentation = GlobalClass.IcpPresentations.Where(Function(x) x.EventTypeID = eventTypeIDLocal AndAlso x.CourtTypeID = 0 AndAlso x.CaseTypeID = 0).FirstOrDefault()
            End If
          End If
        End If
      End If
    End If
    Return incourtPresentation
  End Function

  Public Function GetQuickLinkButtons(icp As cIcpPresentation) As List(Of QuickLinkButton)
    Dim qlButtons As List(Of QuickLinkButton) = Nothing
    ' The defaults are fresh copies sorted by Sequence before any presentation values are applied,
    ' and the list is not re-sorted afterwards. Passing Nothing returns those sorted defaults
    ' untouched.
    Dim defaults As List(Of QuickLinkButton) = DefaultQuickLinksButtons.OrderBy(Function(x) x.Sequence).ToList()
    qlButtons = defaults

    If icp IsNot Nothing Then
      'Now set the sequence to that of the icpPresentationQuickLinksButtons
      Dim currItem As String = String.Empty

      Dim toUpdate As QuickLinkButton = Nothing
      ' Entries are matched to buttons by Name. An entry with no matching default is ignored, and
      ' default buttons with no entry keep their default values. Entries sharing a name are
      ' applied in turn to the same button.
      For Each iQlb As cIcpPresentationQuickLinksButton In icp.IcpPresentationQuickLinksButtons
        currItem = iQlb.Name
        toUpdate = qlButtons.Where(Function(qlb) qlb.Name = currItem).FirstOrDefault
        If toUpdate IsNot Nothing Then
          toUpdate.UpdateFromPresentation(iQlb)
        End If
      Next
    End If

    Return qlButtons
  End Function

  ''' <summary>
  ''' Mirrors the quick-link overload, except that entries are matched on the button's TabName, the
  ''' same key the visibility passes use.
  ''' </summary>
  Public Function GetSentenceButtons(icp As cIcpPresentation) As List(Of SentencingButton)
        Dim sentenceButtons As List(Of SentencingButton) = Nothing
        Dim defaults As List(Of SentencingButton) = DefaultSentencingButtons.OrderBy(Function(x) x.Sequence).ToList()
        sentenceButtons = defaults

        If icp IsNot Nothing Then
            'Now set the sequence to that of the icpPresentationSentencingButtons
            Dim currItem As String = String.Empty

            Dim toUpdate As SentencingButton = Nothing
            For Each iSb As cIcpPresentationSentencingButton In icp.IcpPresentationSentencingButtons
                currItem = iSb.Name
                toUpdate = sentenceButtons.Where(Function(sb) sb.TabName = currItem).FirstOrDefault
                If toUpdate IsNot Nothing Then
                    toUpdate.UpdateFromPresentation(iSb)
                End If
            Next
        End If

        Return sentenceButtons
    End Function

  ''' <summary>
  ''' Drops both caches, so a later read of the default properties rebuilds them from the lookups.
  ''' Lists already handed to callers are separate List instances and are not cleared here.
  ''' </summary>
  Protected Overrides Sub Dispose(disposing As Boolean)
    If _defaultQLButtons IsNot Nothing Then
      _defaultQLButtons.Clear()
      _defaultQLButtons = Nothing
    End If

    If _defaultSentencingButtons IsNot Nothing Then
      _defaultSentencingButtons.Clear()
      _defaultSentencingButtons = Nothing
    End If

    MyBase.Dispose(disposing)
  End Sub

End Class
