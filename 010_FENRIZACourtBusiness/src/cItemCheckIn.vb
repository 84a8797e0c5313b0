Imports System.ComponentModel

''' -----------------------------------------------------------------------------
''' <summary>
''' Stores data concerning the checkout/checkin of evidence and cases. - Collection of cItemCheckout objects for tblItemCheckout Table
''' </summary>
''' -----------------------------------------------------------------------------
<Description("Stores data concerning the checkout/checkin of evidence and cases. - Collection of cItemCheckout objects for tblItemCheckout Table")> _
Public Class cItemCheckouts
  Inherits cBaseItemCheckouts

  ''' <summary>
  ''' Hands the database connection and global context to the base collection; the members below
  ''' read the logged-in user through _DB.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  ''' <summary>
  ''' Marked Obsolete so that any call site gets a compiler warning pointing it to the parameterized
  ''' constructor.
  ''' </summary>
  <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
  Public Sub New()
    MyBase.New()
  End Sub

  ''' <summary>
  ''' Walks the rows already loaded, in their current order, and returns the first one whose request
  ''' is addressed to the logged-in user and is still unprocessed, or Nothing if none match. Unlike
  ''' UserHasRequest, it does not refresh first.
  ''' </summary>
  Public ReadOnly Property CurrentUserCurrentlyRequestedItemCheckout() As cItemCheckout
    Get
      For Each ick As cItemCheckout In Me
        If ick.RequestToPartyID = _DB.CurrentUser.PartyID AndAlso ick.RequestNotProcessed Then
          Return ick
        End If
      Next
      Return Nothing
    End Get
  End Property

  ''' <summary>
  ''' Uses the same match as CurrentUserCurrentlyRequestedItemCheckout but only reports whether such
  ''' a row exists, again without reloading.
  ''' </summary>
  Public ReadOnly Property CurrentUserHasRequest() As Boolean
    Get
      For Each ick As cItemCheckout In Me
        If ick.RequestToPartyID = _DB.CurrentUser.PartyID AndAlso ick.RequestNotProcessed Then
          Return True
        End If
      Next
      Return False
    End Get
  End Property

  ''' <summary>
  ''' Refreshes before scanning, so the answer reflects the stored rows for any party ID, not only
  ''' the logged-in user.
  ''' </summary>
  Public Function UserHasRequest(ppartyid As Integer) As Boolean
    Me.Refresh()
    For Each ick As cItemCheckout In Me
      If ick.RequestToPartyID = ppartyid AndAlso ick.RequestNotProcessed Then
        Return True
      End If
    Next
    Return False
  End Function

  ''' <summary>
  ''' Orders by RequestNotProcessed, then newest CheckOutDate, then earliest CheckInDate, and tests
  ''' only Items(0). Date.MinValue stands for an unset date. For example, an older row with both
  ''' dates and a newer row with only a checkout date gives True when the newer row sorts first.
  ''' This sort also leaves the collection ordered for CurrentLocation.
  ''' </summary>
  Public Function IsCheckedOut() As Boolean
    Me.Sort("RequestNotProcessed ASC, CheckOutDate DESC, CheckInDate ASC")
    ' Count(True) ignores pending requests, so a collection holding only requests is never treated
    ' as checked out.
    If Me.Count(True) > 0 Then
      If Items(0).CheckOutDate <> Date.MinValue Then
        If Items(0).CheckInDate = Date.MinValue Then
          Return True
        Else
          Return False
        End If
      Else
        Return False
      End If
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Relies on IsCheckedOut having just sorted the collection, so Items(0) is the row it tested.
  ''' The result is that row's ToLocation while the item is out, and "HOME" in every other case.
  ''' </summary>
  Public Function CurrentLocation() As String
    If Me.IsCheckedOut = True Then
      If Items(0).CheckInDate = Date.MinValue Then
        Return Items(0).ToLocation
      Else
        Return "HOME"
      End If
    Else
      Return "HOME"
    End If
  End Function

  ''' <summary>
  ''' Closes the open checkout and then opens a new one. The check-in location becomes the new
  ''' from-location, the check-in date becomes the checkout date, and the comment is applied to
  ''' both. Only CheckOut's result is returned.
  ''' </summary>
  Public Function Transfer(ByVal pcheckinLocation As String, ByVal pcheckinByPartyID As Integer, ByVal pcheckinDate As Date, ByVal ptoLocation As String, ByVal pcheckoutByPartyID As Integer, ByVal pcomment As String) As Boolean
    Me.CheckIn(pcheckinLocation, pcheckinByPartyID, pcheckinDate, pcomment)
    Return Me.CheckOut(pcheckinLocation, ptoLocation, pcheckoutByPartyID, pcheckinDate, pcomment)
  End Function

  ''' <summary>
  ''' Closes whatever record GetCheckedOutRecord finds open, and does nothing when none is open. The
  ''' clerk is always the logged-in user, while pcheckinByPartyID records who returned the item.
  ''' </summary>
  Public Sub CheckIn(ByVal pcheckinLocation As String, ByVal pcheckinByPartyID As Integer, ByVal pcheckinDate As Date, ByVal pcomment As String)
    Dim ick As FENRIZA.Court.Business.cItemCheckout = Me.GetCheckedOutRecord
    If ick IsNot Nothing Then
      With ick
        .CheckInDate = pcheckinDate
        .CheckInLocation = pcheckinLocation
        .CheckInClerkID = _DB.CurrentUser.PartyID
        .CheckInByPartyID = pcheckinByPartyID
        ' Appends with two spaces rather than overwriting, so the comment written at checkout is
        ' kept.
        .Comment &= "  " & pcomment
        .Save()
      End With
    End If
  End Sub

  ''' <summary>
  ''' Inserts a checkout row for ParentStorageItem only when no open row exists. It then reloads the
  ''' collection and reports whether the open row belongs to pcheckoutByPartyID.
  ''' </summary>
  Public Function CheckOut(ByVal pfromLocation As String, ByVal ptoLocation As String, ByVal pcheckoutByPartyID As Integer, ByVal pcheckoutDate As Date, ByVal pcomment As String) As Boolean
    Dim ssql As New System.Text.StringBuilder
    ' The IF NOT EXISTS guard turns the insert into a no-op while the item is out. A row counts as
    ' open when its CheckinDate is NULL or empty and its RequestNotProcessed is NULL or 0. Both
    ' {0} and {1} receive the same StorageItemID.
    ssql.AppendLine("IF NOT EXISTS (SELECT * FROM tblItemCheckOut WITH (NOLOCK) WHERE StorageItemID = {0} AND ISNULL(CheckinDate,'') = '' AND ISNULL(RequestNotProcessed,0) = 0)")
    ssql.AppendLine("BEGIN")
    ssql.AppendLine("  INSERT INTO [tblItemCheckout]")
    ssql.AppendLine("    ([StorageItemID]")
    ssql.AppendLine("    ,[CheckOutByPartyID]")
    ssql.AppendLine("    ,[CheckOutDate]")
    ssql.AppendLine("    ,[CheckOutClerkID]")
    ssql.AppendLine("    ,[FromLocation]")
    ssql.AppendLine("    ,[ToLocation]")
    ssql.AppendLine("    ,[CheckInByPartyID]")
    ssql.AppendLine("    ,[CheckInDate]")
    ssql.AppendLine("    ,[CheckInClerkID]")
    ssql.AppendLine("    ,[CheckInLocation]")
    ssql.AppendLine("    ,[Comment]")
    ssql.AppendLine("    ,[CreateByUserID]")
    ssql.AppendLine("    ,[CreateDate]")
    ssql.AppendLine("    ,[ModifyByUserID]")
    ssql.AppendLine("    ,[ModifyDate])")
    ssql.AppendLine("  VALUES")
    ssql.AppendLine("    (")
    ssql.AppendLine("     {1}--<StorageItemID, int,>")
    ssql.AppendLine("    ,{2}--<CheckOutByPartyID, int,>")
    ssql.AppendLine("    ,'{3}'--<CheckOutDate, datetime,>")
    ssql.AppendLine("    ,{4}--<CheckOutClerkID, int,>")
    ssql.AppendLine("    ,'{5}'--<FromLocation, varchar,>")
    ssql.AppendLine("    ,'{6}'--<ToLocation, varchar,>")
    ' The check-in columns start NULL; CheckIn fills them in later on this same row.
    ssql.AppendLine("    ,NULL--<CheckInByPartyID, int,>")
    ssql.AppendLine("    ,NULL--<CheckInDate, datetime,>")
    ssql.AppendLine("    ,NULL--<CheckInClerkID, int,>")
    ssql.AppendLine("    ,NULL--<CheckInLocation, varchar,>")
    ssql.AppendLine("    ,'{8}'--<Comment, varchar,>")
    ssql.AppendLine("    ,{7}--<CreateByUserID, int,>")
    ssql.AppendLine("    ,GETDATE()--<CreateDate, datetime,>")
    ssql.AppendLine("    ,NULL--<ModifyByUserID, int,>")
    ssql.AppendLine("    ,NULL--<ModifyDate, datetime,>")
    ssql.AppendLine("    )")
    ssql.AppendLine("END")
    ' The date is formatted ISO-style with the invariant culture, so its text does not depend on
    ' the machine's locale. Single quotes in text are doubled so they stay inside the quoted
    ' literals; for example, Room 'A' becomes 'Room ''A'''. A Nothing comment stays Nothing, which
    ' String.Format renders as empty, giving ''.
    Dim sqlff As String = String.Format(ssql.ToString, _
                                        ParentStorageItem.StorageItemID, _
                                        ParentStorageItem.StorageItemID, _
                                        pcheckoutByPartyID, _
                                        pcheckoutDate.ToString("yyyy-MM-dd'T'HH:mm:ss.fff", System.Globalization.CultureInfo.InvariantCulture), _
                                        _DB.CurrentUser.PartyID, _
                                        pfromLocation.Replace("'", "''"), ptoLocation.Replace("'", "''"), _
                                        _DB.CurrentUser.PartyID, _
                                        If(pcomment Is Nothing, pcomment, pcomment.Replace("'", "''")))
    ' The refresh must follow the insert, or GetCheckedOutRecord would not see the new row.
    Me._DB.ExecuteNonQuery(sqlff)
    Me.Refresh()
    Dim ick As FENRIZA.Court.Business.cItemCheckout = Me.GetCheckedOutRecord
    ' Returns False when the guard skipped the insert because another party holds the item. An
    ' existing open checkout by the same party also yields True.
    If ick IsNot Nothing AndAlso ick.CheckOutByPartyID = pcheckoutByPartyID Then
      ' Raises a CheckOutDate change notification on the new row so that anything bound to it
      ' updates.
      ick.RaiseThePropertyChangedEvent(ick, New System.ComponentModel.PropertyChangedEventArgs("CheckOutDate"))
      ick = Nothing
      Return True
    Else
      ick = Nothing
      Return False
    End If
  End Function

  ''' <summary>
  ''' Reloads the items, then returns the first row that has no check-in date and is not a pending
  ''' request, or Nothing. CheckIn and CheckOut both depend on this record.
  ''' </summary>
  Public Function GetCheckedOutRecord() As FENRIZA.Court.Business.cItemCheckout
    Me.RefreshItems()
    For Each ick As FENRIZA.Court.Business.cItemCheckout In Me
      If ick.CheckInDate = Date.MinValue AndAlso ick.RequestNotProcessed = False Then Return ick
    Next
    Return Nothing
  End Function

  ''' <summary>
  ''' Passing True skips rows still flagged RequestNotProcessed; passing False counts every row. For
  ''' example, three rows including one pending request give 2 or 3.
  ''' </summary>
  Public Overloads Function Count(ByVal excludeunfulfilledrequest As Boolean) As Integer
    Dim iCount As Integer = 0
    For Each ick As cItemCheckout In Me
      If excludeunfulfilledrequest Then
        If ick.RequestNotProcessed = False Then
          iCount += 1
        End If
      Else
        iCount += 1 'Request... or not...
      End If
    Next
    Return iCount
  End Function

End Class

''' -----------------------------------------------------------------------------
''' <summary>
''' Stores data concerning the checkout/checkin of evidence and cases. - Individual Row Class for the tblItemCheckout Table
''' </summary>
''' -----------------------------------------------------------------------------
<Description("Stores data concerning the checkout/checkin of evidence and cases. - Individual Row Class for the tblItemCheckout Table")> _
Public Class cItemCheckout
  Inherits cBaseItemCheckout

  ''' <summary>
  ''' These are login names cached by the *_UserLogin properties; an empty value means not yet
  ''' looked up. They are not cleared if the matching ID later changes.
  ''' </summary>
  Private _checkoutby_userlogin As String = String.Empty
  Private _checkoutto_userlogin As String = String.Empty
  Private _checkinby_userlogin As String = String.Empty
  Private _requestto_userlogin As String = String.Empty

  Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub

  <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
  Public Sub New()
    MyBase.New()
  End Sub

  ''' <summary>
  ''' Builds text from the two request parties. With both IDs set it gives "BY: from/TO: to", with
  ''' one set it gives just that login, and with neither it gives an empty string. Each party is
  ''' loaded fresh and disposed, and nothing is cached.
  ''' </summary>
  Public ReadOnly Property RequestorText() As String
    Get
      Dim topt As cParty = Nothing, fromopt As cParty = Nothing, ptextresult As String = String.Empty
      Select Case True
        Case RequestToPartyID > 0 AndAlso RequestMadeByPartyID > 0
          topt = New cParty(_DB_, GlobalClass)
          topt.Load(Me.RequestToPartyID)
          fromopt = New cParty(_DB_, GlobalClass)
          fromopt.Load(Me.RequestMadeByPartyID)
          ptextresult = String.Format("BY: {0}/TO: {1}", fromopt.UserLogin, topt.UserLogin)
        Case RequestToPartyID > 0 AndAlso RequestMadeByPartyID <= 0
          topt = New cParty(_DB_, GlobalClass)
          topt.Load(RequestToPartyID)
          ptextresult = topt.UserLogin
        Case RequestToPartyID <= 0 AndAlso RequestMadeByPartyID > 0
          fromopt = New cParty(_DB_, GlobalClass)
          fromopt.Load(RequestMadeByPartyID)
          ptextresult = fromopt.UserLogin
        Case Else

      End Select
      If topt IsNot Nothing Then topt.Dispose()
      If fromopt IsNot Nothing Then fromopt.Dispose()
      Return ptextresult
    End Get
  End Property

  ''' <summary>
  ''' Tries the shared GlobalClass.PartyClerks list first and loads a party only when the clerk is
  ''' absent. Only the locally loaded object is disposed. A lookup with no PartyID caches "UNKNOWN",
  ''' so it is not repeated. An ID of 0 or less returns an empty string.
  ''' </summary>
  Public ReadOnly Property CheckOutBy_UserLogin() As String
    Get
      If CheckOutClerkID > 0 AndAlso _checkoutby_userlogin.Length = 0 Then
        Dim opt As cParty = GlobalClass.PartyClerks.GetByID(CheckOutClerkID)
        Dim bDisposeMe As Boolean = False 'used to determine if we need to Dispose our party object.
        If opt Is Nothing Then
          opt = New cParty(_DB_, GlobalClass)
          opt.Load(CheckOutClerkID)
          bDisposeMe = True
        End If
        If opt.PartyID > 0 Then
          _checkoutby_userlogin = opt.UserLogin
        Else
          _checkoutby_userlogin = "UNKNOWN"
        End If
        If bDisposeMe Then opt.Dispose()
      End If
      Return _checkoutby_userlogin
    End Get
  End Property

  ''' <summary>
  ''' Follows the same lookup and caching as CheckOutBy_UserLogin, keyed on CheckOutByPartyID, the
  ''' party the item went out to.
  ''' </summary>
  Public ReadOnly Property CheckOutTo_UserLogin() As String
    Get
      If CheckOutByPartyID > 0 AndAlso _checkoutto_userlogin.Length = 0 Then
        Dim opt As cParty = GlobalClass.PartyClerks.GetByID(CheckOutByPartyID)
        Dim bDisposeMe As Boolean = False 'used to determine if we need to Dispose our party object.
        If opt Is Nothing Then
          opt = New cParty(_DB_, GlobalClass)
          opt.Load(CheckOutByPartyID)
          bDisposeMe = True
        End If
        If opt.PartyID > 0 Then
          _checkoutto_userlogin = opt.UserLogin
        Else
          _checkoutto_userlogin = "UNKNOWN"
        End If
        If bDisposeMe Then opt.Dispose()
      End If
      Return _checkoutto_userlogin
    End Get
  End Property

  ''' <summary>
  ''' Follows the same lookup and caching pattern, keyed on CheckInByPartyID.
  ''' </summary>
  Public ReadOnly Property CheckInBy_UserLogin() As String
    Get
      If CheckInByPartyID > 0 AndAlso _checkinby_userlogin.Length = 0 Then
        Dim opt As cParty = GlobalClass.PartyClerks.GetByID(CheckInByPartyID)
        Dim bDisposeMe As Boolean = False 'used to determine if we need to Dispose our party object.
        If opt Is Nothing Then
          opt = New cParty(_DB_, GlobalClass)
          opt.Load(CheckInByPartyID)
          bDisposeMe = True
        End If
        If opt.PartyID > 0 Then
          _checkinby_userlogin = opt.UserLogin
        Else
          _checkinby_userlogin = "UNKNOWN"
        End If
        If bDisposeMe Then opt.Dispose()
      End If
      Return _checkinby_userlogin
    End Get
  End Property

  ''' <summary>
  ''' Follows the same lookup and caching pattern, keyed on RequestToPartyID.
  ''' </summary>
  Public ReadOnly Property RequestTo_UserLogin() As String
    Get
      If RequestToPartyID > 0 AndAlso _requestto_userlogin.Length = 0 Then
        Dim opt As cParty = GlobalClass.PartyClerks.GetByID(RequestToPartyID)
        Dim bDisposeMe As Boolean = False 'used to determine if we need to Dispose our party object.
        If opt Is Nothing Then
          opt = New cParty(_DB_, GlobalClass)
          opt.Load(RequestToPartyID)
          bDisposeMe = True
        End If
        If opt.PartyID > 0 Then
          _requestto_userlogin = opt.UserLogin
        Else
          _requestto_userlogin = "UNKNOWN"
        End If
        If bDisposeMe Then opt.Dispose()
      End If
      Return _requestto_userlogin
    End Get
  End Property

  ''' <summary>
  ''' Turns a pending request into a real checkout, but only while no checkout date exists, so a
  ''' second call does nothing. It stamps the date and current clerk, checks the item out to
  ''' RequestToPartyID at RequestToLocation, clears the request flag and saves.
  ''' </summary>
  Public Sub FulfillRequest(pdate As Date)
    If CheckOutDate = Date.MinValue Then
      Me.CheckOutDate = pdate
      Me.CheckOutClerkID = _DB.CurrentUser.PartyID
      Me.CheckOutByPartyID = RequestToPartyID
      Me.ToLocation = RequestToLocation
      RequestNotProcessed = False
      Me.Save()
    End If
  End Sub

End Class
