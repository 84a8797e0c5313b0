''' <summary>
''' Lets a check's invoice amounts be divided among several splits, and records a named recipient
''' with an amount. cSplitCheck builds one cSplitCheckDetail per check detail whenever its Check is
''' assigned. Changing a detail's UsedAmount calls back into the parent, which copies the current
''' AmountAvailableForUse into every split and raises ValuesChanged. CreateSplit and DeleteSplit
''' keep each split's Index equal to its position in Splits, and they raise ShowDetail or
''' RefreshSplitInfo so a view can follow the change.
''' </summary>
Public Class cCheckRecipient
    Implements IDisposable
    ''' <summary>
    ''' This stays Nothing when the recipient is built from a plain name.
    ''' </summary>
    Private _Party As cParty = Nothing
    Private _Amount As Decimal
    Private _DisplayName As String = String.Empty

    Public Sub New(pcParty As cParty, Amount As Decimal)
        _Party = pcParty
        _Amount = Amount
        ' The display name is copied once, so later changes to the party's name aren't reflected,
        ' and pcParty must not be Nothing.
        _DisplayName = _Party.DisplayName

    End Sub
    Public Sub New(pName As String, Amount As Decimal)
        _Amount = Amount
        _DisplayName = pName

    End Sub

    Public Property Amount As Decimal
        Get
            Return _Amount
        End Get
        Set(value As Decimal)
            _Amount = value
        End Set
    End Property

    Public ReadOnly Property Party As cParty
        Get
            Return _Party
        End Get
    End Property

    Public ReadOnly Property DisplayName As String

        Get
            Return _DisplayName

        End Get
    End Property


#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' Disposal only drops the reference; the party object itself is not disposed.
                _Party = Nothing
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
Public Class cSplitCheck
    Implements IDisposable

    Public Event ValuesChanged(sc As cSplitCheck, e As EventArgs)
    Public Event ShowDetail(index As Integer, e As EventArgs)
    Public Event RefreshSplitInfo(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Index of each split must equal its position here; DeleteSplit removes by Index.
    ''' </summary>
    Public Splits As New List(Of cSplitInfo)
    Public Details As New List(Of cSplitCheckDetail)

    Private _check As cCheck = Nothing
    Public Sub New(pcheck As cCheck)
        Check = pcheck
    End Sub
    Public Property Check As cCheck
        Get
            Return _check
        End Get
        Set(value As cCheck)
            ' Each assignment replaces the contents of Details with the new check's details.
            _check = value
            Details.Clear()
            CreateDetails()
        End Set
    End Property

    ''' <summary>
    ''' Sum of every detail's invoice amount; 0 when the check has no details.
    ''' </summary>
    Public ReadOnly Property TotalAmountPossible() As Decimal
        Get
            Dim dummy As Decimal = 0
            dummy = (From x As cSplitCheckDetail In Details Select x.InvoiceAmount).Sum
            Return dummy

        End Get
    End Property
    Public ReadOnly Property TotalUsed() As Decimal
        Get
            Return (From x As cSplitCheckDetail In Details Select x.UsedAmount).Sum
        End Get
    End Property
    ''' <summary>
    ''' Invoices 100 and 50 with used 30 and 20 give 150 − 50 = 100.
    ''' </summary>
    Public ReadOnly Property TotalAmountStillAvailable() As Decimal

        Get

            Dim dummy As Decimal = 0
            dummy = (From x As cSplitCheckDetail In Details Select x.InvoiceAmount).Sum - (From x As cSplitCheckDetail In Details Select x.UsedAmount).Sum

            Return dummy
        End Get
    End Property
    ''' <summary>
    ''' Used total minus split total: used 50 with splits of 20 and 10 gives 20. The value is
    ''' negative when the splits exceed the used amount.
    ''' </summary>
    Public ReadOnly Property AmountAvailableForUse() As Decimal
        Get

            Return (From x As cSplitCheckDetail In Details Select x.UsedAmount).Sum - (From x As cSplitInfo In Splits Select x.SplitAmount).Sum

        End Get

    End Property
    ''' <summary>
    ''' Details keeps the order of Check.CheckDetails; a Nothing check leaves the list empty.
    ''' </summary>
    Private Sub CreateDetails()
        If Check IsNot Nothing Then
            Dim detail As cSplitCheckDetail = Nothing
            For Each checkDetail As cCheckDetail In Check.CheckDetails

                detail = New cSplitCheckDetail(Me, checkDetail)

                Details.Add(detail)
            Next

        End If

    End Sub
    ''' <summary>
    ''' Every split receives the same recomputed value, then listeners are notified once.
    ''' </summary>
    Public Sub UsedAmountChanged()
        For Each s As cSplitInfo In Splits
            s.AmountAvailable = AmountAvailableForUse
        Next
        RaiseEvent ValuesChanged(Me, EventArgs.Empty)
    End Sub
    Public Sub SplitAmountChanged()
        For Each s As cSplitInfo In Splits
            s.AmountAvailable = AmountAvailableForUse
        Next

        RaiseEvent ValuesChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' A new split starts with the current available amount and is indexed last; with two existing
    ''' splits it gets Index 2.
    ''' </summary>
    Public Function CreateSplit() As cSplitInfo
        Dim dummy As New cSplitInfo(Me, AmountAvailableForUse)
        Splits.Add(dummy)
        dummy.Index = Splits.Count() - 1
        Return dummy

    End Function
    ''' <summary>
    ''' ShowDetail picks a neighbour before removal, preferring the previous split, then the next
    ''' one, then -1 when none remain. Its index refers to positions before the list shrinks:
    ''' deleting index 0 of three raises ShowDetail(1).
    ''' </summary>
    Public Sub DeleteSplit(split As cSplitInfo)

        If split.Index > 0 Then
            RaiseEvent ShowDetail(split.Index - 1, EventArgs.Empty)
        ElseIf split.Index < Splits.Count - 1 Then
            RaiseEvent ShowDetail(split.Index + 1, EventArgs.Empty)

        Else
            RaiseEvent ShowDetail(-1, EventArgs.Empty)
        End If
        split.SplitAmount = 0
        Splits.RemoveAt(split.Index)


        split.Dispose()
        split = Nothing

        ' After RemoveAt, later splits shift down one place, so indexes are rewritten to match
        ' their positions again.
        ReindexSplits()
        RaiseEvent RefreshSplitInfo(Me, EventArgs.Empty)


    End Sub
    Private Sub ReindexSplits()
        For x As Integer = 0 To Splits.Count - 1
            Splits(x).Index = x
        Next
    End Sub

    ''' <summary>
    ''' Indexes outside 0 to Splits.Count − 1 are ignored without raising ShowDetail.
    ''' </summary>
    Public Sub ShowSplitInfo(index As Integer)
        If index < 0 Then
            Return
        End If
        If index >= Splits.Count Then
            Return
        End If

        RaiseEvent ShowDetail(index, EventArgs.Empty)
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' After this, Details and Splits are Nothing, so the total properties and split methods
        ' can't be used on a disposed instance.
        If Not Me.disposedValue Then
            If disposing Then
                _check = Nothing
                If Details IsNot Nothing Then
                    Details.Clear()
                    Details = Nothing
                End If
                If Splits IsNot Nothing Then
                    For Each Split As cSplitInfo In Splits
                        Split.Dispose()
                    Next
                    Splits.Clear()

                    Splits = Nothing
                End If

            End If
        End If
        Me.disposedValue = True
    End Sub


    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
Public Class cSplitCheckDetail
    Public Property InvoiceAmount As Decimal = 0
    Public Property CheckDetailID As Integer = 0
    Public Property Parent As cSplitCheck = Nothing
    Private _usedAmount As Decimal

    ''' <summary>
    ''' The invoice amount and ID are copied once; UsedAmount starts at 0 without notifying the
    ''' parent.
    ''' </summary>
    Public Sub New(pParent As cSplitCheck, detail As cCheckDetail)

        Parent = pParent
        CheckDetailID = detail.ID
        InvoiceAmount = detail.InvoiceAmount


    End Sub

    Public Property DisburseAmount As Decimal = 0
    Public Property UsedAmount As Decimal

        Get
            Return _usedAmount
        End Get
        Set(value As Decimal)
            ' Assigning the same value again does nothing, so splits are recomputed and
            ' ValuesChanged is raised only on a real change.
            If _usedAmount <> value Then
                _usedAmount = value
                If Parent IsNot Nothing Then
                    Parent.UsedAmountChanged()
                End If
            End If
        End Set
    End Property

End Class
