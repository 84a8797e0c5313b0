' Holds one field/value filter rule (the field name, the value to match, a comparison type and a
' case flag) so a property grid can edit it as nested properties. Each setter raises
' PropertyChanged only when the value really changes, so bound editors refresh once per edit.
' DoCompare converts the stored text to the type of the value under test. It then passes both
' values, with the comparison type and case flag, to the shared comparison routine.
Imports System.ComponentModel
Imports FENRIZA.ElvaRo

<Serializable(), TypeConverter(GetType(ExpandableObjectConverter)), Description("Contains a definition for a field/value filter")> Public Class FENRIZAFilterValue
    Implements System.ComponentModel.INotifyPropertyChanged

    Private _FilterField As String
    Private _FilterValue As String
    ''' <summary>
    ''' New filters start with a case-insensitive Equals comparison, which matches the
    ''' DefaultValue(True) on CaseInsensitive.
    ''' </summary>
    Private _CaseInsensitive As Boolean = True
    Private _CompareType As ComparisonTypes = ComparisonTypes.Equals

    Public Event PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Gives the grid its one-line summary: Field "Name", Equals and Value "Bob" read "Name Equals
    ''' Bob". An empty or Nothing field gives "(None)", because VB compares Nothing as equal to an
    ''' empty string.
    ''' </summary>
    Public Overrides Function ToString() As String
        If _FilterField <> "" Then
            Return _FilterField & " " & System.Enum.GetName(GetType(ComparisonTypes), _CompareType) & " " & _FilterValue
        End If
        Return "(None)"
    End Function

    <NotifyParentProperty(True), Description("Field in object to compare with")> Public Property Field() As String
        Get
            Return _FilterField
        End Get
        Set(ByVal value As String)
            ' VB string inequality treats Nothing and "" as equal, so switching between them
            ' raises no event.
            If value <> _FilterField Then
                _FilterField = value
                RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs("Field"))
            End If
        End Set
    End Property

    <NotifyParentProperty(True), Description("Turns on/off case insensitive compares"), DefaultValue(True)> Public Property CaseInsensitive() As Boolean
        Get
            Return _CaseInsensitive
        End Get
        Set(ByVal value As Boolean)
            If value <> _CaseInsensitive Then
                _CaseInsensitive = value
                RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs("CaseInsensitive"))
            End If
        End Set
    End Property
    <DefaultValue(0)>
    <NotifyParentProperty(True), Description("Comparison Type")> Public Property ComparisonType() As ComparisonTypes
        Get
            Return _CompareType
        End Get
        Set(ByVal value As ComparisonTypes)
            If _CompareType <> value Then
                _CompareType = value
                RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs("ComparisonType"))
            End If
        End Set
    End Property

    <NotifyParentProperty(True), Description("Value to Filter on")> Public Property Value() As String
        Get
            Return _FilterValue
        End Get
        Set(ByVal value As String)
            If _FilterValue <> value Then
                _FilterValue = value
                RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs("Value"))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Perform a compare on a value passed with this filter.
    ''' </summary>
    ''' <param name="filterValue">Filter on a specific value.</param>
    <Description("Perform a compare on a value passed with this filter")> Public Overridable Function DoCompare(pCompareValue As Object, Optional filterValue As Object = Nothing) As Boolean
        Dim iValue As Object = pCompareValue
        Dim fValue As Object
        If filterValue Is Nothing Then
            ' With no explicit filter value, the stored text is converted to the runtime type of
            ' pCompareValue, so Value "5" tested against Integer 5 becomes Integer 5.
            ' pCompareValue must not be Nothing, and ChangeType throws when the text cannot parse
            ' to that type.
            fValue = Convert.ChangeType(Value, pCompareValue.GetType)
        Else
            fValue = Convert.ChangeType(filterValue, filterValue.GetType)
        End If
        ' Assigning to the function name sets the result, and the shared routine does the actual
        ' comparison, honouring the case flag.
        DoCompare = ElvaRo.Shared.DoCompare(iValue, fValue, Me.ComparisonType, Me.CaseInsensitive)
    End Function

End Class
