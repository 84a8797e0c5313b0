Imports System.ComponentModel
Imports FENRIZA.Framework

<Description("(tblCaseForeclosure table has no MS_Description Extended Property) - Collection of cCaseForeclosure objects for tblCaseForeclosure Table")> _
Public Class cCaseForeclosures
    Inherits cBaseCaseForeclosures

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    End Sub

End Class

<Description("(tblCaseForeclosure table has no MS_Description Extended Property) - Individual Row Class for the tblCaseForeclosure Table")> _
Public Class cCaseForeclosure
    Inherits cBaseCaseForeclosure
    Private _ParentCase As cCase = Nothing
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)

    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        'DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    End Sub

    Public ReadOnly Property ParentCase() As cCase
        Get
            ' If this row sits in a collection owned by a case, that case is returned directly and
            ' is not stored in _ParentCase.
            If _ParentCase Is Nothing Then
                If Not Me.ParentCollection Is Nothing Then
                    If Not Me.ParentCollection.ParentItem Is Nothing Then
                        If TypeOf Me.ParentCollection.ParentItem Is cCase Then
                            Return DirectCast(Me.ParentCollection.ParentItem, cCase)
                        End If
                    End If
                End If
            End If
            ' Otherwise the case is opened by CaseID through GlobalClass and kept for later reads.
            ' If CaseID is zero or less, the result is Nothing.
            If _ParentCase Is Nothing Then
                If Me.CaseID > 0 Then
                    _ParentCase = Me.GlobalClass.OpenGlobalCase(Me.CaseID)
                End If
            End If
            Return _ParentCase
        End Get
    End Property

    ''' <summary>
    ''' Reads return upper case, but writes pass the value through as given. Because this Shadows
    ''' the base property, code holding a base-class reference sees the stored casing.
    ''' </summary>
    Public Shadows Property BreachDescription As String
        Get
            Return MyBase.BreachDescription.ToUpper
        End Get
        Set(value As String)
            MyBase.BreachDescription = value
        End Set
    End Property
End Class
