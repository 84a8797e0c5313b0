' Declares the change-notification events for the login, password-policy, audit and related fields
' of the abstract party class. Each event is an EventHandler with ComponentModel attributes, so
' designers and property grids list it with a description under "Field Change Events". Every event
' is declared Shadows, so it hides any member of the same name inherited from
' FENRIZABaseClassItem. Only code inside cBaseParty, across its partial files, can raise these
' events. Derived classes and outside callers can only add or remove handlers.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Interfaces

Imports System.Windows.Forms

Partial Public MustInherit Class cBaseParty


    Inherits FENRIZABaseClassItem


#Region " Class Interface "

    ''' <summary>
    ''' The Description text is metadata read through reflection by design-time tools. Renaming an
    ''' event does not update it, so the quoted property name must be kept in step by hand.
    ''' </summary>
    <Description("Event fired when the value in the ""UserActive"" property changes."), Category("Field Change Events")>
    Public Shadows Event UserActiveChanged As EventHandler
    <Description("Event fired when the value in the ""UserRoleID"" property changes."), Category("Field Change Events")>
    Public Shadows Event UserRoleIDChanged As EventHandler
    ''' <summary>
    ''' Handlers get the plain EventHandler signature, only the sender and EventArgs. A subscriber
    ''' must read the property itself to learn the new value.
    ''' </summary>
    <Description("Event fired when the value in the ""UserPassword"" property changes."), Category("Field Change Events")>
    Public Shadows Event UserPasswordChanged As EventHandler
    <Description("Event fired when the value in the ""UserLoginCount"" property changes."), Category("Field Change Events")>
    Public Shadows Event UserLoginCountChanged As EventHandler
    <Description("Event fired when the value in the ""UserGUID"" property changes."), Category("Field Change Events")>
    Public Shadows Event UserGUIDChanged As EventHandler
    ''' <summary>
    ''' Shadows hides by name rather than overriding. If the base class declares an event with this
    ''' name, a handler added through a FENRIZABaseClassItem-typed reference attaches to the base
    ''' event and is not called when this one is raised.
    ''' </summary>
    <Description("Event fired when the value in the ""UserLastLogin"" property changes."), Category("Field Change Events")>
    Public Shadows Event UserLastLoginChanged As EventHandler
    <Description("Event fired when the value in the ""UserDefaultCheckoutLocation"" property changes."), Category("Field Change Events")>
    Public Shadows Event UserDefaultCheckoutLocationChanged As EventHandler
    <Description("Event fired when the value in the ""UserAutoLoginCode"" property changes."), Category("Field Change Events")>
    Public Shadows Event UserAutoLoginCodeChanged As EventHandler
    <Description("Event fired when the value in the ""PIACallDate"" property changes."), Category("Field Change Events")>
    Public Shadows Event PIACallDateChanged As EventHandler
    <Description("Event fired when the value in the ""ShowInBatchScan"" property changes."), Category("Field Change Events")>
    Public Shadows Event ShowInBatchScanChanged As EventHandler
    <Description("Event fired when the value in the ""CountyBranchID"" property changes."), Category("Field Change Events")>
    Public Shadows Event CountyBranchIDChanged As EventHandler
    <Description("Event fired when the value in the ""EscrowAccountID"" property changes."), Category("Field Change Events")>
    Public Shadows Event EscrowAccountIDChanged As EventHandler
    <Description("Event fired when the value in the ""ICPConnection"" property changes."), Category("Field Change Events")>
    Public Shadows Event ICPConnectionChanged As EventHandler
    <Description("Event fired when the value in the ""ICPEmail"" property changes."), Category("Field Change Events")>
    Public Shadows Event ICPEmailChanged As EventHandler
    <Description("Event fired when the value in the ""InmateID"" property changes."), Category("Field Change Events")>
    Public Shadows Event InmateIDChanged As EventHandler
    ''' <summary>
    ''' To add another field event, copy this two-line pattern, including the Category value, so the
    ''' new event is grouped with the rest in the designer.
    ''' </summary>
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")>
    Public Shadows Event CreateByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")>
    Public Shadows Event CreateDateChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")>
    Public Shadows Event ModifyByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")>
    Public Shadows Event ModifyDateChanged As EventHandler
    <Description("Event fired when the value in the ""Name"" property changes."), Category("Field Change Events")>
    Public Shadows Event NameChanged As EventHandler
    ''' <summary>
    ''' Each password-policy setting has its own event. Subscribing to one does not deliver the
    ''' others, so code that checks a password against the length and character rules must handle
    ''' all four.
    ''' </summary>
    <Description("Event fired when the value in the ""PasswordLastModified"" property changes."), Category("Field Change Events")>
    Public Shadows Event PasswordLastModifiedChanged As EventHandler
    <Description("Event fired when the value in the ""PasswordMinimumLength"" property changes."), Category("Field Change Events")>
    Public Shadows Event PasswordMinimumLengthChanged As EventHandler
    <Description("Event fired when the value in the ""PasswordMaximumLength"" property changes."), Category("Field Change Events")>
    Public Shadows Event PasswordMaximumLengthChanged As EventHandler
    <Description("Event fired when the value in the ""PasswordDigitRequired"" property changes."), Category("Field Change Events")>
    Public Shadows Event PasswordDigitRequiredChanged As EventHandler
    ''' <summary>
    ''' The class is MustInherit, so these events are only ever attached on an instance of a derived
    ''' type. Raising them stays with cBaseParty's own code.
    ''' </summary>
    <Description("Event fired when the value in the ""PasswordLetterRequired"" property changes."), Category("Field Change Events")>
    Public Shadows Event PasswordLetterRequiredChanged As EventHandler

#End Region

End Class
