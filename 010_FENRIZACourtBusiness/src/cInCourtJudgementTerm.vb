''' <summary>
''' Holds one term of an in-court judgement, made up of its kind, its codes, a duration split into
''' years, months and days, and the county, cost and hours values. The values are set through the
''' properties after construction. ToSummaryString turns the term into two lines of display text.
''' For the probation, maximum confinement and driver's license kinds, that text also shows a type
''' description resolved from TypeCode through the shared lookups.
''' </summary>
Public Class cInCourtJudgementTerm

#Region "Private Properties"
    ''' <summary>
    ''' Each field starts at a neutral default (None, empty strings, zeros), so a term reports
    ''' sensible values before any property is set.
    ''' </summary>
    Private _type As eTermType = eTermType.None
    Private _code As String = String.Empty
    Private _typeCode As String = String.Empty
    Private _years As Decimal = 0
    Private _months As Decimal = 0
    Private _days As Decimal = 0
    Private _county As String = String.Empty
    Private _cost As Decimal = 0
    Private _hours As Integer = 0
#End Region

#Region "Getter/Setters"
    Public Property TermType() As eTermType
        Get
            Return _type
        End Get
        Set(ByVal value As eTermType)
            _type = value
        End Set
    End Property

    Public Property TypeCode() As String
        Get
            Return _typeCode
        End Get
        Set(ByVal value As String)
            _typeCode = value
        End Set
    End Property

    Public Property Code() As String
        Get
            Return _code
        End Get
        Set(ByVal value As String)
            _code = value
        End Set
    End Property

    Public Property Years() As Decimal
        Get
            Return _years
        End Get
        Set(ByVal value As Decimal)
            _years = value
        End Set
    End Property

    Public Property Months() As Decimal
        Get
            Return _months
        End Get
        Set(ByVal value As Decimal)
            _months = value
        End Set
    End Property

    Public Property Days() As Decimal
        Get
            Return _days
        End Get
        Set(ByVal value As Decimal)
            _days = value
        End Set
    End Property

    Public Property County() As String
        Get
            Return _county
        End Get
        Set(ByVal value As String)
            _county = value
        End Set
    End Property

    Public Property Cost() As Decimal
        Get
            Return _cost
        End Get
        Set(ByVal value As Decimal)
            _cost = value
        End Set
    End Property

    Public Property Hours() As Integer
        Get
            Return _hours
        End Get
        Set(ByVal value As Integer)
            _hours = value
        End Set
    End Property
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Only the kind is fixed at construction; codes, duration and the other values have to be
    ''' assigned through the properties.
    ''' </summary>
    Public Sub New(ByVal type As eTermType)
        _type = type
    End Sub
#End Region

    ''' <summary>
    ''' The first line holds a label for the kind; the second holds the optional type and code
    ''' followed by the duration. County, Cost and Hours do not appear in this text.
    ''' </summary>
    Public Function ToSummaryString() As String
        Dim b As New System.Text.StringBuilder()

        ' The CommunityControl kind is shown as "Community Service"; None has no label, so its
        ' first line holds only the line break.
        Select Case TermType
            Case eTermType.CommunityControl
                b.Append("Community Service")
            Case eTermType.ConfinementMax
                b.Append("Confinement - Maximum")
            Case eTermType.ConfinementMin
                b.Append("Confinement - Minimum")
            Case eTermType.CreditTimeServed
                b.Append("Credit Time Served")
            Case eTermType.DLRestriction
                b.Append("Driver's License Restriction")
            Case eTermType.DLSuspension
                b.Append("Driver's License Suspension")
            Case eTermType.DrugTerm
                b.Append("Drug Term")
            Case eTermType.Probation
                b.Append("Probation")
            Case eTermType.Restitution
                b.Append("Restitution")
            Case eTermType.Suspended
                b.Append("Suspended")
        End Select
        b.Append(vbCrLf)

        Dim c As cLookup = Nothing
        ' Each kind that has a lookup is mapped to its own lookup group; for every other kind c
        ' stays Nothing and no type is shown.
        Select Case TermType
            Case eTermType.Probation
                c = GlobalsShared.Lookups.GetByCodeLookupGroup(TypeCode, "ProbationType")
            Case eTermType.ConfinementMax
                c = GlobalsShared.Lookups.GetByCodeLookupGroup(TypeCode, "ConfinementType")
            Case eTermType.DLSuspension, eTermType.DLRestriction
                c = GlobalsShared.Lookups.GetByCodeLookupGroup(TypeCode, "DLAction")
        End Select

        ' The type is shown only when a TypeCode was given and the lookup actually found a
        ' matching entry, so an unknown code is left out rather than printed raw.
        If TypeCode.Length > 0 AndAlso c IsNot Nothing Then
            b.Append(String.Format("Type: {0}", c.Description))
            b.Append(vbTab)
        End If
        If Code.Length > 0 Then
            b.Append(String.Format("Code: {0} ", Code))
            b.Append(vbTab)
        End If
        ' Decimal.ToString keeps the stored scale and follows the current culture; for example,
        ' Years=1, Months=6.0, Days=0 gives "1 Yr(s)  6.0 Month(s)  0 Day(s)  ".
        b.Append(String.Format("{0} Yr(s)  ", Years.ToString()))
        b.Append(String.Format("{0} Month(s)  ", Months.ToString()))
        b.Append(String.Format("{0} Day(s)  ", Days.ToString()))
        b.Append(vbCrLf)
        Return b.ToString()
    End Function

    ''' <summary>
    ''' None (10) is the default kind; it has no label and no lookup in ToSummaryString.
    ''' </summary>
    Public Enum eTermType As Integer
        Probation = 0
        ConfinementMax = 1
        ConfinementMin = 2
        Suspended = 3
        CreditTimeServed = 4
        DrugTerm = 5
        DLSuspension = 6
        DLRestriction = 7
        CommunityControl = 8
        Restitution = 9
        None = 10
    End Enum

End Class
