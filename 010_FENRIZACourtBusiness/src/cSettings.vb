Imports FENRIZA.eRecord.Main.RecordEnums

Partial Public Class cSettings
    Inherits cBaseSettings
    ''' <summary>
    ''' Built on first read and kept until a WebPublicIPs setting change clears it in
    ''' cSettings_ChildChanged.
    ''' </summary>
    Protected _AllowedPublicWebIPsList As FENRIZA.Shared.IPList = Nothing
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase)
        MyBase.new(pDB)
    End Sub

    ''' <summary>
    ''' The True flag turns any direct call in code into a compile error; serialization still uses
    ''' it.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New() 'manage the empty constructor and dissalow its use, only serialization uses this
        MyBase.New()
    End Sub
    Public Function GetBySettingKey(ByVal pSettingKey As String) As cSetting
        Return GetItemByFieldValue("SettingKey", pSettingKey)
    End Function
#Region "in court Tabs types"
    'this variable (InCourtTabs) is actually a longstring of Truefalse values separated by commas
    'the functions here break that string up and abstract it into more user friendly (usable) fields

    'tabs are split into types.  Some are selected by the user for display, the others are used to hold more than one non user selected option per tab
    'see the ConfItemtypes table
    'works in pairs  a Tab (visible) 
    'non user accessable are the dropdowns which go with the proceeding tab
    Public ReadOnly Property AllowedPublicWebIPsList() As FENRIZA.Shared.IPList
        Get
            If _AllowedPublicWebIPsList Is Nothing Then
                _AllowedPublicWebIPsList = New FENRIZA.Shared.IPList()
                Dim IPS() As String = WebPublicIPs.Split(","c)
                For Each ip As String In IPS
                    ip = ip.Trim()
                    If (ip <> "") Then
                        ' The dash test comes before the space test, so "a - b" is read as a dash
                        ' range and the spaces stay in both parts.
                        If (ip.Contains("-")) Then  '/- means a range ex:  1.354.12.1 - 1.354.12.40
                            Dim ips2() As String = ip.Split("-"c)
                            If ips2.Length >= 2 Then
                                Dim startIP As String = ips2(0)
                                Dim endIP As String = ips2(1)
                                ' Each bad entry is dropped on its own so the rest of the list
                                ' still loads. Parts after the second are ignored.
                                Try
                                    _AllowedPublicWebIPsList.AddRange(startIP, endIP)
                                Catch ex As Exception
                                End Try
                            End If
                        ElseIf (ip.Contains("/") OrElse ip.Contains("\")) Then  'means an IP with a subnet mask
                            Dim nummask As Integer = 0
                            ' A backslash is accepted as the mask separator too and is turned into
                            ' a slash before splitting.
                            Dim ips2() As String = ip.Replace("\", "/").Split("/"c)
                            If ips2.Length >= 2 Then
                                ' The mask is taken as the number after the separator, so "/24"
                                ' gives 24.
                                If Integer.TryParse(ips2(1), nummask) Then
                                    Try
                                        _AllowedPublicWebIPsList.Add(ips2(0), nummask)
                                    Catch ex As Exception
                                    End Try
                                End If
                            End If
                        ElseIf (ip.Contains(" ")) Then  'means a range of IPs seperated by a space
                            ' Only reached when there is no dash, slash or backslash. A space
                            ' between two addresses means a range.
                            Dim ips2() As String = ip.Split(" "c)
                            If ips2.Length >= 2 Then
                                Dim startIP As String = ips2(0)
                                Dim endIP As String = ips2(1)
                                Try
                                    _AllowedPublicWebIPsList.AddRange(startIP, endIP)
                                Catch ex As Exception
                                End Try
                            End If
                        Else
                            ' A plain address. If it cannot be added, it is skipped like the other
                            ' bad entries.
                            Try
                                _AllowedPublicWebIPsList.Add(ip)
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                Next
            End If
            Return _AllowedPublicWebIPsList
        End Get
    End Property
    ''' <summary>
    ''' A missing or blank item means show the tab. Only the exact text "0" hides it, so "false" or
    ''' " 0" with a space still show.
    ''' </summary>
    Private Function BoolValue(ByVal data As String) As Boolean
        If data Is Nothing = True Or data.Trim() = String.Empty Then
            Return True
        ElseIf data = "0" Then
            Return False
        Else
            Return True
        End If
    End Function
    'this probablely needs to be moved to a user module, for now is it just to provide additional abstraction
    Public Function ICTABProbation() As Boolean
        ' Position 0 of the comma list in InCourtTabs. For example "1,0,1" shows Probation and
        ' hides ConfineMax.
        Const item As Integer = 0
        Dim data As String = If(Me.InCourtTabs, "").Trim()
        ' A value with no comma, or a comma in the first position, counts as unset and every tab
        ' shows. When an item's position is past the end of the list, that tab shows too.
        If data.IndexOf(",") > 0 Then
            Dim items() As String = data.Split(","c)
            If Not items.Length >= 1 Then
                Return True
            Else
                Return BoolValue(items(item))
            End If
        Else
            'this kinda tells me there is no data on this filed yet (default, new, whatever) so show everything, this fails hard on 1
            Return True
        End If
    End Function

    ''' <summary>
    ''' Position 1 of InCourtTabs, with the same rules as ICTABProbation.
    ''' </summary>
    Public Function ICTABConfineMax() As Boolean
        Const item As Integer = 1
        Dim data As String = If(Me.InCourtTabs, "").Trim()
        If data.IndexOf(",") > 0 Then
            Dim items() As String = data.Split(","c)
            If Not items.Length >= 2 Then
                Return True
            Else
                Return BoolValue(items(item))
            End If
        Else
            'this kinda tells me there is no data on this filed yet (default, new, whatever) so show everything, this fails hard on 1
            Return True
        End If
    End Function

    ''' <summary>
    ''' Position 2 of InCourtTabs, with the same rules as ICTABProbation.
    ''' </summary>
    Public Function ICTABConfineMin() As Boolean
        Const item As Integer = 2
        Dim data As String = If(Me.InCourtTabs, "").Trim()
        If data.IndexOf(",") > 0 Then
            Dim items() As String = data.Split(","c)
            If Not items.Length >= 3 Then
                Return True
            Else
                Return BoolValue(items(item))
            End If
        Else
            'this kinda tells me there is no data on this filed yet (default, new, whatever) so show everything, this fails hard on 1
            Return True
        End If
    End Function

    ''' <summary>
    ''' Position 3 of InCourtTabs, with the same rules as ICTABProbation.
    ''' </summary>
    Public Function ICTABSuspended() As Boolean
        Const item As Integer = 3
        Dim data As String = If(Me.InCourtTabs, "").Trim()
        If data.IndexOf(",") > 0 Then
            Dim items() As String = data.Split(","c)
            If Not items.Length >= 4 Then
                Return True
            Else
                Return BoolValue(items(item))
            End If
        Else
            'this kinda tells me there is no data on this filed yet (default, new, whatever) so show everything, this fails hard on 1
            Return True
        End If
    End Function

    ''' <summary>
    ''' Position 4 of InCourtTabs, with the same rules as ICTABProbation.
    ''' </summary>
    Public Function ICTABCredit() As Boolean
        Const item As Integer = 4
        Dim data As String = If(Me.InCourtTabs, "").Trim()
        If data.IndexOf(",") > 0 Then
            Dim items() As String = data.Split(","c)
            If Not items.Length >= 5 Then
                Return True
            Else
                Return BoolValue(items(item))
            End If
        Else
            'this kinda tells me there is no data on this filed yet (default, new, whatever) so show everything, this fails hard on 1
            Return True
        End If
    End Function

    ''' <summary>
    ''' Position 5 of InCourtTabs, with the same rules as ICTABProbation.
    ''' </summary>
    Public Function ICTABDrug() As Boolean
        Const item As Integer = 5
        Dim data As String = If(Me.InCourtTabs, "").Trim()
        If data.IndexOf(",") > 0 Then
            Dim items() As String = data.Split(","c)
            If Not items.Length >= 6 Then
                Return True
            Else
                Return BoolValue(items(item))
            End If
        Else
            'this kinda tells me there is no data on this filed yet (default, new, whatever) so show everything, this fails hard on 1
            Return True
        End If
    End Function

    ''' <summary>
    ''' Position 6 of InCourtTabs, with the same rules as ICTABProbation.
    ''' </summary>
    Public Function ICTABCommunity() As Boolean
        Const item As Integer = 6
        Dim data As String = If(Me.InCourtTabs, "").Trim()
        If data.IndexOf(",") > 0 Then
            Dim items() As String = data.Split(","c)
            If Not items.Length >= 7 Then
                Return True
            Else
                Return BoolValue(items(item))
            End If
        Else
            'this kinda tells me there is no data on this filed yet (default, new, whatever) so show everything, this fails hard on 1
            Return True
        End If
    End Function

    ''' <summary>
    ''' Position 7 of InCourtTabs, with the same rules as ICTABProbation.
    ''' </summary>
    Public Function ICTABDLSus() As Boolean
        Const item As Integer = 7
        Dim data As String = If(Me.InCourtTabs, "").Trim()
        If data.IndexOf(",") > 0 Then
            Dim items() As String = data.Split(","c)
            If Not items.Length >= 8 Then
                Return True
            Else
                Return BoolValue(items(item))
            End If
        Else
            'this kinda tells me there is no data on this filed yet (default, new, whatever) so show everything, this fails hard on 1
            Return True
        End If
    End Function

    ''' <summary>
    ''' Position 8 of InCourtTabs, with the same rules as ICTABProbation.
    ''' </summary>
    Public Function ICTABDLRes() As Boolean
        Const item As Integer = 8
        Dim data As String = If(Me.InCourtTabs, "").Trim()
        If data.IndexOf(",") > 0 Then
            Dim items() As String = data.Split(","c)
            If Not items.Length >= 9 Then
                Return True
            Else
                Return BoolValue(items(item))
            End If
        Else
            'this kinda tells me there is no data on this filed yet (default, new, whatever) so show everything, this fails hard on 1
            Return True
        End If
    End Function

    ''' <summary>
    ''' Position 9 of InCourtTabs, with the same rules as ICTABProbation.
    ''' </summary>
    Public Function ICTABCommService() As Boolean
        Const item As Integer = 9
        Dim data As String = If(Me.InCourtTabs, "").Trim()
        If data.IndexOf(",") > 0 Then
            Dim items() As String = data.Split(","c)
            If Not items.Length >= 10 Then
                Return True
            Else
                Return BoolValue(items(item))
            End If
        Else
            'this kinda tells me there is no data on this filed yet (default, new, whatever) so show everything, this fails hard on 1
            Return True
        End If
    End Function

    ''' <summary>
    ''' Position 10 of InCourtTabs, with the same rules as ICTABProbation.
    ''' </summary>
    Public Function ICTABProvNotes() As Boolean
        Const item As Integer = 10
        Dim data As String = If(Me.InCourtTabs, "").Trim()
        If data.IndexOf(",") > 0 Then
            Dim items() As String = data.Split(","c)
            If Not items.Length >= 11 Then
                Return True
            Else
                Return BoolValue(items(item))
            End If
        Else
            'this kinda tells me there is no data on this filed yet (default, new, whatever) so show everything, this fails hard on 1
            Return True
        End If
    End Function
#End Region 'in tab

#Region "Case Event Requirement for Citation when speed difference is"
    ''' <summary>
    ''' The setting is stored as two numbers joined by a pipe, for example "3|15" gives 3 here and
    ''' 15 in Citation_SpeedDifference_GreaterThanAmount.
    ''' </summary>
    Public ReadOnly Property Citation_SpeedDifference_CaseEventRequirement() As Integer
        Get
            Dim lasSplit() As String = Split(CitationCaseEventRequired_SpeedDifference, "|")
            ' Any other number of parts, including a blank setting, gives 0.
            If lasSplit.Length <> 2 Then
                Return 0
            End If
            Dim lnValue As Integer = 0
            ' Text that is not a whole number leaves the value at 0.
            Integer.TryParse(lasSplit(0), lnValue)
            Return lnValue
        End Get
    End Property
    ''' <summary>
    ''' Second half of the pipe pair, with the same 0 fallbacks.
    ''' </summary>
    Public ReadOnly Property Citation_SpeedDifference_GreaterThanAmount() As Integer
        Get
            Dim lasSplit() As String = Split(CitationCaseEventRequired_SpeedDifference, "|")
            If lasSplit.Length <> 2 Then
                Return 0
            End If
            Dim lnValue As Integer = 0
            Integer.TryParse(lasSplit(1), lnValue)
            Return lnValue
        End Get
    End Property
#End Region 'Case Event Requirement for Citation when speed difference is

    ''' <summary>
    ''' Rebuilt from the setting on every read. Empty entries are dropped but entries are not
    ''' trimmed, so "A, B" gives "A" and " B".
    ''' </summary>
    Public ReadOnly Property GenerateClearanceForComplianceActionTypesList As List(Of String)
        Get
            Dim loOut As New List(Of String)
            If Not String.IsNullOrEmpty(Me.GenerateClearanceForComplianceActionTypes) Then
                loOut = Me.GenerateClearanceForComplianceActionTypes.Split(",".ToCharArray(), StringSplitOptions.RemoveEmptyEntries).ToList()
            End If
            Return loOut
        End Get
    End Property
    ''' <summary>
    ''' Default property, so settings("X") asks whether X is in the list.
    ''' </summary>
    Default Public ReadOnly Property ClearanceComplianceActionTypesContainsKey(ByVal key As String) As Boolean
        Get
            ' Matches whole entries ignoring case under the current culture.
            Return Me.GenerateClearanceForComplianceActionTypesList.Any(Function(x) (String.Equals(x, key, StringComparison.CurrentCultureIgnoreCase)))
        End Get
    End Property

    ''' <summary>
    ''' Clearing the cache makes the next read of AllowedPublicWebIPsList reparse. The key match is
    ''' case-sensitive.
    ''' </summary>
    Private Sub cSettings_ChildChanged(ByVal sender As Object, ByVal e As SharedRemoting.BaseItemChangedEventArgs) Handles Me.ChildChanged
        'if we changed the allowed IP list, reset the IP list
        If String.Compare(DirectCast(e.Item, cSetting).SettingKey, "WebPublicIPs") = 0 Then
            _AllowedPublicWebIPsList = Nothing
        End If
    End Sub

    Public ReadOnly Property eERecordImageSubmitFormat As eFileType
        Get
            Dim lfileType As eFileType
            ' The stored text is matched ignoring case. Text that does not parse falls back to
            ' PDF.
            If System.Enum.TryParse(ERecordImageSubmitFormat, True, lfileType) = False Then
                lfileType = eFileType.PDF
            End If
            Return lfileType
        End Get
    End Property


    Public ReadOnly Property eCheckNameFormat() As enumCheckNameFormat
        Get
            Return System.Enum.Parse(GetType(enumCheckNameFormat), CheckNameFormat.ToString())
        End Get
    End Property

    Public Enum enumPendingTransactionPaymentRequirement
        NOREQUIREMENT = 0
        EQUALTOORGREATERTHAN = 1
        EQUAL = 2
    End Enum
    Public Property ePendingReceiptPaymentRequirement() As enumPendingTransactionPaymentRequirement
        Get
            ' Stored numbers outside 0 to 2 read as no requirement instead of an undefined enum
            ' value.
            If PendingReceiptPaymentRequirement < 0 OrElse PendingReceiptPaymentRequirement > 2 Then
                Return enumPendingTransactionPaymentRequirement.NOREQUIREMENT
            End If
            Return System.Enum.Parse(GetType(enumPendingTransactionPaymentRequirement), PendingReceiptPaymentRequirement.ToString())
        End Get
        Set(ByVal Value As enumPendingTransactionPaymentRequirement)
            ' The enum is saved as its number, 0, 1 or 2.
            PendingReceiptPaymentRequirement = Value
        End Set
    End Property

    Public Overrides Property DefaultExcludeHolidays() As Integer
        Get
            Return MyBase.DefaultExcludeHolidays
        End Get
        Set(ByVal value As Integer)
            MyBase.DefaultExcludeHolidays = value
        End Set
    End Property

    Public Overrides Property DefaultExcludeWeekends() As Integer
        Get
            Return MyBase.DefaultExcludeWeekends
        End Get
        Set(ByVal value As Integer)
            MyBase.DefaultExcludeWeekends = value
        End Set
    End Property
End Class
