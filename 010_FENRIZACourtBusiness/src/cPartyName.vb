' A single party name record that builds display forms of the name and forwards any first, middle
' or last name change to one shared NameChanged event. DisplayName gives "LAST, FIRST MIDDLE
' SUFFIX" and ProperName gives "FIRST MIDDLE LAST SUFFIX", both upper-cased. ToString adds an AKA
' marker for non-zero name types. The modifier's display name is loaded on first read and then
' cached.
Imports FENRIZA.SharedRemoting
Imports ElvaRo
Imports FENRIZA.Court.Business.cPartyName

Partial Public Class cPartyName
    Inherits cBasePartyName

    Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
        _HasChildTable = False
    End Sub 'New
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New()
        _HasChildTable = False
    End Sub 'New

    Private _modifiedByDisplayName As String = Nothing

#Region "Events"
    ''' <summary>
    ''' The event is Shared, so one handler hears changes from every cPartyName instance; sender
    ''' tells which one changed.
    ''' </summary>
    Public Shared Event NameChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Sub NameChangedHandler(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.FirstNameChanged, MyBase.MiddleNameChanged, MyBase.LastOrBusinessNameChanged
        RaiseEvent NameChanged(sender, e)
    End Sub 'NameChangedHandler
#End Region 'Events

#Region "Properties"
    Public ReadOnly Property DisplayName() As String
        Get
            ' An empty first name is treated as a business name: only LastOrBusinessName is
            ' returned, upper-cased but not trimmed.
            If FirstName = String.Empty Then
                Return LastOrBusinessName.ToUpper
            Else
                ' Example: last "Smith", first "John", middle "Q" and an empty suffix give "SMITH,
                ' JOHN Q". An empty middle or suffix adds nothing because IIf yields "".
                Return String.Format("{0}, {1}{2}{3}", _
                    LastOrBusinessName.Trim, FirstName.Trim, _
                    IIf(MiddleName.Trim.Length > 0, " " & MiddleName.Trim, ""), _
                    IIf(SuffixName.Trim.Length > 0, " " & SuffixName.Trim, "")).ToUpper.Trim

            End If
        End Get
    End Property
    Public ReadOnly Property ProperName() As String
        Get
            If FirstName = String.Empty Then
                Return LastOrBusinessName.ToUpper
            Else
                Return String.Format("{0}{1}{2}{3}", _
                    FirstName.Trim, _
                    IIf(MiddleName.Trim.Length > 0, " " & MiddleName.Trim, ""), _
                    IIf(LastOrBusinessName.Trim.Length > 0, " " & LastOrBusinessName.Trim, ""), _
                    IIf(SuffixName.Trim.Length > 0, " " & SuffixName.Trim, "")).ToUpper.Trim

            End If
        End Get
    End Property
    Public ReadOnly Property ModifiedByDisplayName() As String
        Get
            ' The name is read once and cached, so a later change to _ModifyByUserID on this
            ' object is not reflected.
            If _modifiedByDisplayName Is Nothing Then
                Dim p As New cParty(GlobalClass.Database, GlobalClass)
                p.Load(_ModifyByUserID)
                _modifiedByDisplayName = p.DisplayName
                p.Dispose()
                p = Nothing
            End If
            Return _modifiedByDisplayName
        End Get
    End Property


    Public Overrides Function ToString() As String
        Dim AsString As String = DisplayName
        ' Type 0 adds nothing and type 1 appends " AKA". Higher types also append the number, for
        ' example type 2 gives "SMITH, JOHN AKA(2)".
        If PartyNameType > 0 Then
            AsString &= " AKA"
            If PartyNameType > 1 Then
                AsString &= "(" & PartyNameType.ToString & ")"
            End If
        End If
        Return AsString
    End Function

#End Region 'Properties

End Class 'cPartyName
