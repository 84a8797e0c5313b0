' Adds display text to case program rows: the description of the program type code and the display
' names of the completing and assigned parties. Each property caches its result together with the
' code or ID it was built from. It rebuilds when that source value changes or the cached text is
' empty. The type description needs the row's parent collection and case to try a
' court-type-specific lookup group.
Imports System.ComponentModel
<Description("(tblCaseProgram table has no MS_Description Extended Property) - Collection of cCaseProgram objects for tblCaseProgram Table")> _
Public Class cCasePrograms
    Inherits cBaseCasePrograms

    Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Sub New()
        MyBase.New()
    End Sub
    'place developer overrides of class here.
End Class

<Description("(tblCaseProgram table has no MS_Description Extended Property) - Individual Row Class for the tblCaseProgram Table")> _
Public Class cCaseProgram
    Inherits cBaseCaseProgram
    ''' <summary>
    ''' Cached description and the ProgramType value it was computed for.
    ''' </summary>
    Private _programTypeDescription As String
    Private _prevProgramType As String
    ''' <summary>
    ''' Cached party names with the IDs they were fetched for; the IDs start at 0.
    ''' </summary>
    Private _completedByDisplayName As String
    Private _compByPartyID As Integer
    Private _assignedToPartyDisplayName As String
    Private _assignToPartyId As Integer

    Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Sub New()
        MyBase.New()
    End Sub

    'place developer overrides of class here.
#Region "custom properties- see Notes tab of all classes for these"

    ''' <summary>
    ''' Returns the Program Type Description for the current ProgramType code
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ProgramTypeDescription As String
        Get
            ' A cached empty result also triggers a rebuild, so a code with no lookup entry is
            ' looked up again on every read.
            If String.IsNullOrEmpty(_programTypeDescription) OrElse _prevProgramType <> ProgramType Then

                ' An empty ProgramType skips the lookup and returns Nothing.
                _prevProgramType = ProgramType
                _programTypeDescription = Nothing
                If String.IsNullOrEmpty(ProgramType) = False Then
                    ' The group specific to the court type is tried first, then the plain
                    ' "ProgramType" group. The first is skipped when ParentCasePrograms or its
                    ' ParentCase is not set.
                    Dim pt1 As cLookup = Nothing
                    ' Example: ProgramType "ABC" on a case with CourtTypeCode "C1" searches group
                    ' "ProgramTypeC1" first. It falls back to "ProgramType" only if that search
                    ' finds nothing.
                    If Me.ParentCasePrograms IsNot Nothing AndAlso Me.ParentCasePrograms.ParentCase IsNot Nothing Then pt1 = Me.GlobalClass.Lookups.GetByCodeLookupGroup(ProgramType, "ProgramType" & Me.ParentCasePrograms.ParentCase.CourtTypeCode)
                    If pt1 Is Nothing Then pt1 = Me.GlobalClass.Lookups.GetByCodeLookupGroup(ProgramType, "ProgramType")

                    ' Nothing when neither group has the code.
                    _programTypeDescription = If(pt1 Is Nothing, Nothing, pt1.Description)
                End If
            End If

            Return _programTypeDescription

        End Get
    End Property

    Public ReadOnly Property CompletedByDisplayName As String
        Get
            ' Re-queried when CompleteByUserID differs from the cached ID or the stored name is
            ' empty. With both IDs at 0 and an empty name, every read calls GetPartyDisplayName
            ' again.
            If String.IsNullOrEmpty(_completedByDisplayName) OrElse _compByPartyID <> CompleteByUserID Then
                _compByPartyID = CompleteByUserID
                _completedByDisplayName = cParty.GetPartyDisplayName(CompleteByUserID)
            End If
            Return _completedByDisplayName
        End Get
    End Property


    Public ReadOnly Property AssignedToPartyDisplayName As String
        Get
            ' Same caching rule as CompletedByDisplayName, keyed on AssignedToPartyID.
            If String.IsNullOrEmpty(_assignedToPartyDisplayName) OrElse _assignToPartyId <> AssignedToPartyID Then
                _assignToPartyId = AssignedToPartyID
                _assignedToPartyDisplayName = cParty.GetPartyDisplayName(AssignedToPartyID)
            End If
            Return _assignedToPartyDisplayName
        End Get
    End Property



#End Region
End Class
