' Keeps the reference numbers on a case's dockets in step with the database. The constructor can
' number the existing dockets in date and sequence order. After that, the docket collection's
' NewChildSaved, ItemRemoved and BaseItemChanged events drive further changes. Each change either
' asks a stored procedure for a number or sets the stored number to zero, and the docket is saved
' after every change. The class also reports the widest formatted number for column layout.
Imports CourtDataLayer
Imports ElvaRo.Conversion
Imports FENRIZA.SharedRemoting
Public Class cDocketRefNumber
    Implements IDisposable


#Region "ProcessActions"
    ''' <summary>
    ''' With loadDockets False the initial numbering pass is skipped, but the event handlers are
    ''' still attached through the WithEvents field.
    ''' </summary>
    Public Sub New(ByVal pCaseDockets As cCaseDockets, Optional ByVal loadDockets As Boolean = True)
        _caseDockets = pCaseDockets
        If loadDockets Then LoadCaseDockets()
    End Sub

    ''' <summary>
    ''' Assigning this WithEvents field connects the Handles methods below; setting it to Nothing
    ''' disconnects them.
    ''' </summary>
    Private WithEvents _caseDockets As cCaseDockets = Nothing

    Private Sub LoadCaseDockets()
        Dim recalc As New List(Of cCaseDocket)

        ' Sorting by date and then sequence makes the later passes, including the deferred list,
        ' visit dockets in chronological order.
        _caseDockets.Sort("DocketDate ASC, DocketSequenceNumber ASC")

        If _caseDockets IsNot Nothing Then
            For Each oCaseDocket As cCaseDocket In _caseDockets
                ' Read-only dockets are skipped. Only dockets that already have a number, or are
                ' flagged to get one, are considered.
                If Not oCaseDocket.ToBaseItem.BaseObjectReadOnly Then
                    If (oCaseDocket.ReferenceNumber > 0) OrElse oCaseDocket.AssignReferenceNumber Then
                        ' Flagged dockets without a number are held back so they are numbered only
                        ' after every already-numbered docket has been visited.
                        If oCaseDocket.AssignReferenceNumber AndAlso Not (oCaseDocket.ReferenceNumber > 0) Then
                            recalc.Add(oCaseDocket)
                        Else
                            AddCaseDocket(oCaseDocket)
                        End If
                    End If
                End If
            Next

        End If
        For Each oCaseDocket As cCaseDocket In recalc
            AddCaseDocket(oCaseDocket)
        Next

    End Sub
    ''' <summary>
    ''' Returns the reference number the docket held before the call. For a docket that gets a new
    ''' number here, the return value is that earlier non-positive value, not the new number.
    ''' </summary>
    Public Function AddCaseDocket(ByVal pCaseDocket As cCaseDocket) As Decimal
        Dim rtn As Decimal = pCaseDocket.ReferenceNumber
        ' A positive number is never replaced, so calling this on a numbered docket does nothing
        ' except return that number.
        If Not pCaseDocket.ReferenceNumber > 0 Then
            'set if not set
            If _caseDockets.ParentCase Is Nothing AndAlso _caseDockets.ParentItem IsNot Nothing AndAlso TypeOf _caseDockets.ParentItem Is cCase Then
                _caseDockets.ParentCase = _caseDockets.ParentItem
            End If

            'Pass the case ID to calc docket
            Dim caseID As Integer = If(_caseDockets IsNot Nothing AndAlso _caseDockets.ParentCase IsNot Nothing, _caseDockets.ParentCase.CaseID, Nothing)

            'Pass the casedocketid to calcdocket
            Dim casedocketid As Integer = pCaseDocket.CaseDocketID

            'Pass the docket date to calcdocketid
            Dim docketDate As DateTime = pCaseDocket.DocketDate

            ' The stored procedure's scalar result becomes the docket's number, and the docket is
            ' saved at once.
            pCaseDocket.ReferenceNumber = UpdateCaseDocketRefNum(caseID, casedocketid, docketDate, pCaseDocket.DocketSequenceNumber)
            pCaseDocket.Save()
        End If
        Return rtn
    End Function
    ''' <summary>
    ''' Looks up a number through a scalar SQL function without writing it to any docket; the class
    ''' itself does not call it.
    ''' </summary>
    Public Shared Function GetRefNum(caseID As Integer, docketDate As DateTime, docketSeqNum As Integer) As Decimal
        ' The date goes into the query text as yyyyMMdd HH:mm, so seconds are dropped;
        ' 14:05:37 is sent as "14:05".
        Dim query As String = String.Format("SELECT [dbo].[fnGetRefNum_2.5] ({0}, '{1}' , {2}) As RefNum", caseID.ToString, docketDate.ToString("yyyyMMdd HH:mm", System.Globalization.CultureInfo.InvariantCulture), docketSeqNum)
        Return CDecFromObj(DataBaseShared.ExecuteScalar(query))
    End Function
    ''' <summary>
    ''' Passes the case, docket, date and sequence as named parameters to the stored procedure and
    ''' converts its scalar result to Decimal.
    ''' </summary>
    Public Shared Function UpdateCaseDocketRefNum(ByVal caseID As Integer, casedocketID As Integer, docketDate As DateTime, docketseqnum As Integer) As Decimal
        Dim pms As New List(Of KeyValuePair(Of String, Object))
        pms.Add(New KeyValuePair(Of String, Object)("@CaseID", caseID))
        pms.Add(New KeyValuePair(Of String, Object)("@CaseDocketID", casedocketID))
        pms.Add(New KeyValuePair(Of String, Object)("@DocketDate", docketDate))
        pms.Add(New KeyValuePair(Of String, Object)("@DocketSequenceNumber", docketseqnum))

        Return CDecFromObj(DataBaseShared.ExecuteScalarProcedure("win_UpdateCaseDocketRefNum_2_5", pms))
    End Function
    ''' <summary>
    ''' With ClearRefNumber False nothing happens. Otherwise the number is set to 0 and saved.
    ''' </summary>
    Public Sub RemoveCaseDocket(ByVal pCaseDocket As cCaseDocket, Optional ClearRefNumber As Boolean = True)
        'Can be called externally to remove a docket, or publicly from the collection to clear the refNumber
        If ClearRefNumber Then
            pCaseDocket.ReferenceNumber = 0
            pCaseDocket.Save()
        End If
    End Sub

    ''' <summary>
    ''' Runs after a new docket is saved, so CaseDocketID is positive for real records. Only flagged
    ''' dockets are numbered.
    ''' </summary>
    Public Sub HandleItemAdded(sender As Object, e As ItemAddedEventArgs) Handles _caseDockets.NewChildSaved
        If TypeOf e.ItemAdded Is cCaseDocket Then
            Dim cd As cCaseDocket = TryCast(e.ItemAdded, cCaseDocket)
            If cd IsNot Nothing Then
                If cd.AssignReferenceNumber AndAlso cd.CaseDocketID > 0 Then _
                    AddCaseDocket(cd)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Removing a flagged, saved docket from the collection sets its number to zero and saves it.
    ''' </summary>
    Public Sub HandleItemRemoved(sender As Object, e As ItemRemovedEventArgs) Handles _caseDockets.ItemRemoved
        If TypeOf e.ItemRemoved Is cCaseDocket Then
            Dim cd As cCaseDocket = TryCast(e.ItemRemoved, cCaseDocket)
            If cd IsNot Nothing Then
                If cd.AssignReferenceNumber AndAlso cd.CaseDocketID > 0 Then _
                    RemoveCaseDocket(cd, True)
            End If
        End If
    End Sub

    Public ReadOnly Property MaxSpacesNeeded As Integer
        Get
            Return MaxLengthReferenceNumber()
        End Get
    End Property
    ''' <summary>
    ''' Example: formatted numbers "12" and " 105 " trim to lengths 2 and 3, giving 3. An empty
    ''' collection gives 0.
    ''' </summary>
    Public Function MaxLengthReferenceNumber() As Integer
        Dim currLen As Integer = 0
        Dim maxLen As Integer = 0
        For Each cd As cCaseDocket In _caseDockets
            currLen = cd.FormatReferenceNumber.Trim.Length
            If currLen > maxLen Then maxLen = currLen

        Next
        Return maxLen
    End Function
    Public Sub HandleItemChanged(sender As Object, e As BaseItemChangedEventArgs) Handles _caseDockets.BaseItemChanged
        If TypeOf e.Item Is cCaseDocket Then
            Dim cd As cCaseDocket = TryCast(e.Item, cCaseDocket)
            If cd IsNot Nothing Then
                If cd IsNot Nothing Then
                    ' Changes to unsaved dockets are ignored here; those are numbered through
                    ' HandleItemAdded after their first save.
                    If cd.CaseDocketID > 0 Then
                        Select Case e.PropertyName
                            Case "DocketCodeID" 'update on Code
                                ' A new code that is in the global list and assigns numbers gets a
                                ' number if the docket lacks one. Otherwise, if the docket's own
                                ' flag is off, its number is cleared. If neither holds, nothing
                                ' changes.
                                If cd.DocketCodeID > 0 AndAlso cd.GlobalClass.DocketCodes.Contains(cd.DocketCodeID) AndAlso cd.GlobalClass.DocketCodes.Item(cd.DocketCodeID).AssignReferenceNumbers Then
                                    AddCaseDocket(cd)
                                ElseIf Not cd.AssignReferenceNumber Then
                                    RemoveCaseDocket(cd)
                                End If

                            Case "DocketDate", "DocketSequenceNumber" 'may need to update on date change
                                ' Because CodeChanged never alters a positive number, a date or
                                ' sequence change leaves an existing number as it is.
                                If cd.ReferenceNumber > 0 Then CodeChanged(cd)

                            Case "AssignReferenceNumber" 'update when flag checked (cDocketCode.AssignReferenceNumbers, cDocketCode.RefNumberSequence )
                                If cd.AssignReferenceNumber Then
                                    AddCaseDocket(cd)
                                Else
                                    RemoveCaseDocket(cd)
                                End If
                            Case "CaseID"
                                ' A docket moved to a real case that is flagged goes through
                                ' CodeChanged. Otherwise its number is cleared.
                                If cd.CaseID > 0 AndAlso cd.AssignReferenceNumber Then
                                    CodeChanged(cd)
                                Else
                                    RemoveCaseDocket(cd)
                                End If
                            Case Else 'don't do anything

                        End Select
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' RemoveCaseDocket with False changes nothing, and AddCaseDocket keeps any positive number. So
    ''' a numbered docket keeps its number, and only a docket without one receives a new number.
    ''' </summary>
    Private Sub CodeChanged(pcasedocket As cCaseDocket)
        'once you have a number for a specific docketcode for a case, you have that number for that DocketCode of that case FOREVER.

        RemoveCaseDocket(pcasedocket, False) 'added clearrefnumbers false so it doesn't reset refnumber field -10/06/2017

        AddCaseDocket(pcasedocket)
    End Sub
#End Region

#Region "Dispose"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' Dropping the WithEvents reference detaches all three handlers from the docket
                ' collection.
                Me._caseDockets = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region



End Class
