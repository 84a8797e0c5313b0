''' <summary>
''' Wraps either a case or an event together with the action columns configured for it. BaseItem
''' points at whichever object was passed in.
''' </summary>
Public Class cActionListInfo
Implements IDisposable

    Property CaseObject As cCase
    Property BaseItem As FENRIZA.SharedRemoting.FENRIZABaseClassItem 'this refers to either the CaseObject or the EventObject
    Property ListColumnInfo As List(Of cActionColumnInfo)
    Property EventObject As cEvent

    Public Sub New(ByVal pglobalcase As cCase, ByVal plistActionColumnInfo As List(Of cActionColumnInfo))
        Me.CaseObject = pglobalcase 'case object
        Me.BaseItem = CaseObject
        Me.ListColumnInfo = plistActionColumnInfo
    End Sub

    ''' <summary>
    ''' CaseObject stays Nothing here, so GetListItemByColName always returns Nothing for an
    ''' event.
    ''' </summary>
    Public Sub New(ByVal pEvent As cEvent, ByVal plistActionColumnInfo As List(Of cActionColumnInfo))
        Me.EventObject = pEvent 'event object
        Me.BaseItem = EventObject
        Me.ListColumnInfo = plistActionColumnInfo
    End Sub

    ''' <summary>
    ''' Without a case, the event itself is returned whatever the names are. Otherwise the first
    ''' column whose table and field match, ignoring case, decides the result. Nothing is
    ''' returned when no column matches.
    ''' </summary>
    Public Function GetListItemByTableNameFieldName(ByVal ptablename As String, ByVal pfieldname As String) As FENRIZA.SharedRemoting.FENRIZABaseClassItem
        'this property will return a child object for a giving table name and field name

        If CaseObject Is Nothing Then
            If EventObject Is Nothing Then
                Return Nothing
            Else
                'this should return the event object itself
                Return EventObject
            End If
        End If

        Dim vID As Integer = 0
        For Each ActionColumnLoop As cActionColumnInfo In Me.ListColumnInfo
            vID = ActionColumnLoop.ID
            ' A blank or whitespace table name never matches any column.
            If ptablename.Trim.Length > 0 Then
                If String.Compare(ptablename, ActionColumnLoop.GetTableName, True) = 0 Then
                    If String.Compare(pfieldname, ActionColumnLoop.GetFieldName, True) = 0 Then

                        'return the instance of the object that represents the the table name
                        Dim vTypeNameComplete As String = String.Format("FENRIZA.Court.Business.{0}", ptablename.Replace("tbl", "c"))
                        ' Payment plans are looked up by ID in the case's PaymentPlans list,
                        ' and that gives Nothing if no plan has the ID. All other types are
                        ' resolved by name, ignoring case, and an unknown type name throws.
                        If vTypeNameComplete = "FENRIZA.Court.Business.cPaymentPlan" Then
                            'special processing for payment plan
                            Return (Me.CaseObject.PaymentPlans.Where(Function(x) x.PaymentPlanID = vID).FirstOrDefault())
                        Else
                            'use reflection to get the child object from the case
                            Return CaseObject.GetChild(Type.GetType(ActionColumnLoop.TypeName, True, True), ActionColumnLoop.ID, True)
                        End If

                    End If
                End If
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Columns are matched on ColName, ignoring case, and the first match wins.
    ''' </summary>
    Public Function GetListItemByColName(ByVal pcolname As String) As FENRIZA.SharedRemoting.FENRIZABaseClassItem
        If CaseObject Is Nothing Then Return Nothing
        For Each ActionColumnLoop As cActionColumnInfo In Me.ListColumnInfo
            If String.Compare(pcolname, ActionColumnLoop.ColName, True) = 0 Then

                'return the instance of the object that represents the the table name
                Return CaseObject.GetChild(Type.GetType(ActionColumnLoop.TypeName, True, True), ActionColumnLoop.ID, True)

            End If
        Next

        Return Nothing
    End Function 'GetListItemByColName


#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Runs once only. Clear empties the same list the caller passed in.
        If Not Me.disposedValue Then
            If disposing Then
            End If

            Me.CaseObject = Nothing
            Me.ListColumnInfo.Clear()
            Me.ListColumnInfo = Nothing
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

End Class '/cActionListInfo
