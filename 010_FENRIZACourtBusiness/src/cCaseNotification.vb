' Adds a plain-text rendering to the generated notification row class: BodyNonHTML joins Body and
' Footer and turns HTML line breaks into newlines.
Imports System.ComponentModel

<Description("History of notifications sent on cases. - Individual Row Class for the tblCaseNotification Table")> _
Public Class cCaseNotification
    Inherits cBaseCaseNotification

    Private _FKT_CaseDocumentServices As cCaseDocumentServices = Nothing

    Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Sub New()
        MyBase.New()
    End Sub
    'place developer overrides of class here.
#Region "custom properties- see Notes tab of all classes for these"

    Public Event FooterChanged As EventHandler
    Public Event BodyChanged As EventHandler
    Public Event CaseNotificationIDChanged As EventHandler

    Public ReadOnly Property BodyNonHTML() As String
        Get
            Dim Retval As String = String.Empty
            If String.IsNullOrEmpty(Body) = False Then
                ' Only the exact lowercase "<br/>" is replaced, so "<br>" or "<BR/>" stay in the
                ' text as written.
                Retval = Body.Replace("<br/>", Environment.NewLine)
            End If
            If String.IsNullOrEmpty(Footer) = False Then
                ' Footer follows a blank line. Example: Body "A<br/>B" with Footer "F" gives A,
                ' newline, B, two newlines, F. An empty Body leaves the result starting with those
                ' two newlines.
                Retval &= Environment.NewLine & Environment.NewLine & Footer.Replace("<br/>", Environment.NewLine)
            End If


            Return Retval

        End Get
    End Property

#End Region

End Class
