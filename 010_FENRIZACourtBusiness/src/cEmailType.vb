''' <summary>
''' Collection and row classes for tblEmailType that add constructors to their base classes. The row
''' class fills its Subject, Body and Footer templates against a caller's object. Each Parse method
''' rejects a null target, runs a new FENRIZAParser over one template with that target as owner
''' object, and disposes the parser. If parsing fails, the method returns a fixed message naming the
''' Description instead of throwing.
''' </summary>
<System.ComponentModel.Description("(tblEmailType table has no MS_Description Extended Property) - Collection of cEmailType objects for tblEmailType Table")>
Public Class cEmailTypes
    Inherits cBaseEmailTypes

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    ''' <summary>
    ''' The Obsolete attribute gives a compiler warning, with this text, at any call to this
    ''' constructor.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

End Class


<System.ComponentModel.Description("(tblEmailType table has no MS_Description Extended Property) - Individual Row Class for the tblEmailType Table")>
Public Class cEmailType
    Inherits cBaseEmailType

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Returns the Subject template run through the parser, with the target supplying the values. A
    ''' null target throws ArgumentNullException before any parser is created.
    ''' </summary>
    Public Function ParseSubject(ByVal ptTargetObject As Object) As String
        If ptTargetObject Is Nothing Then Throw New ArgumentNullException("ptTargetObject", "Null Target Object Passed to Email Text Parser on EmailType " & Me.Description)
        Dim lResult As String = String.Empty
        Using lParser As New ElvaRo.FENRIZAParser(False, False)
            lParser.Text = Subject
            lParser.OwnerObject = ptTargetObject
            Dim lCancel As Boolean = False
            Try
                ' Any exception from Run is caught here, so the caller gets the fixed message text
                ' rather than an exception.
                lResult = lParser.Run(lCancel, True)
            Catch ex As Exception
                lResult = String.Format("Could not parse subject text for EmailType = {0}", Me.Description)
            End Try
        End Using
        Return lResult
    End Function

    ''' <summary>
    ''' Works like ParseSubject but on Body. A failed parse returns a message that names body text.
    ''' </summary>
    Public Function ParseBody(ByVal ptTargetObject As Object) As String
        If ptTargetObject Is Nothing Then Throw New ArgumentNullException("ptTargetObject", "Null Target Object Passed to Email Text Parser on EmailType " & Me.Description)
        Dim lResult As String = String.Empty
        Using lParser As New ElvaRo.FENRIZAParser(False, False)
            lParser.Text = Body
            lParser.OwnerObject = ptTargetObject
            Dim lCancel As Boolean = False
            Try
                lResult = lParser.Run(lCancel, True)
            Catch ex As Exception
                lResult = String.Format("Could not parse body text for EmailType = {0}", Me.Description)
            End Try
        End Using
        Return lResult
    End Function

    ''' <summary>
    ''' Works like ParseSubject but on Footer. A failed parse returns a message that names footer
    ''' text.
    ''' </summary>
    Public Function ParseFooter(ByVal ptTargetObject As Object) As String
        If ptTargetObject Is Nothing Then Throw New ArgumentNullException("ptTargetObject", "Null Target Object Passed to Email Text Parser on EmailType " & Me.Description)
        Dim lResult As String = String.Empty
        Using lParser As New ElvaRo.FENRIZAParser(False, False)
            lParser.Text = Footer
            lParser.OwnerObject = ptTargetObject
            Dim lCancel As Boolean = False
            Try
                lResult = lParser.Run(lCancel, True)
            Catch ex As Exception
                lResult = String.Format("Could not parse footer text for EmailType = {0}", Me.Description)
            End Try
        End Using
        Return lResult
    End Function

End Class
