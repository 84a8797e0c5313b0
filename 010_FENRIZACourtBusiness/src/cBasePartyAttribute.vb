' Defines the abstract, serializable row item for the tblPartyAttribute table, built on
' FENRIZABaseClassItem and tagged with table metadata through FENRIZATableInfo. The class holds
' protected backing fields for a fixed set of generic customizable columns: thirty text, twenty
' date, twenty money, twenty integer and twenty boolean columns, plus keys and audit columns. It
' also declares per-column change events. Derived classes reach the fields directly because they
' are Protected. The GlobalClass property supplies the cGlobal context, using an instance value
' when one has been set and the shared one otherwise.
Imports System
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court.Interfaces
Imports FENRIZA.Court.DTO

''' <summary>
''' Represents additional fields that stores information about a Party record.
''' </summary>
''' <remarks>
''' Individual Row Class for the tblPartyAttribute Table
''' </remarks>
<Serializable(), FENRIZATableInfo("tblPartyAttribute", "Additional fields available to be customized for tracking additional case information.", FENRIZATableInfo.eClassType.multiable, FENRIZATableInfo.eCollectionOrItem.Item, _
    ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPartyAttribute", CollectionClassName:="cPartyAttributes", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents"), Description("Additional fields available to be customized for tracking additional case information. - Individual Row Class for the tblPartyAttribute Table")> _
Partial Public MustInherit Class cBasePartyAttribute
    Inherits FENRIZABaseClassItem

#Region "Initialization"
    'module scope variables
    Protected _GlobalClass As cGlobal
    'table column variables
    Protected _PartyAttributeID As Integer
    ''' <summary>
    ''' Links the attribute row to its party; like the other Integer fields it starts at 0 until
    ''' assigned.
    ''' </summary>
    Protected _PartyID As Integer
    ''' <summary>
    ''' Holds the party name key next to _PartyID, so a row can carry both identifiers.
    ''' </summary>
    Protected _PartyNameID As Integer
    ''' <summary>
    ''' Generic text slots start as Nothing rather than an empty string, so code reading them must
    ''' handle Nothing.
    ''' </summary>
    Protected _Text1 As String
    Protected _Text2 As String
    Protected _Text3 As String
    Protected _Text4 As String
    Protected _Text5 As String
    Protected _Text6 As String
    Protected _Text7 As String
    Protected _Text8 As String
    Protected _Text9 As String
    Protected _Text10 As String
    Protected _Text11 As String
    Protected _Text12 As String
    Protected _Text13 As String
    Protected _Text14 As String
    Protected _Text15 As String
    Protected _Text16 As String
    Protected _Text17 As String
    Protected _Text18 As String
    Protected _Text19 As String
    Protected _Text20 As String
    ''' <summary>
    ''' Date is a value type, so unassigned date slots hold the default Date value rather than
    ''' Nothing, and an empty date cannot be told apart from that default by the field alone.
    ''' </summary>
    Protected _Date1 As Date
    Protected _Date2 As Date
    Protected _Date3 As Date
    Protected _Date4 As Date
    Protected _Date5 As Date
    Protected _Date6 As Date
    Protected _Date7 As Date
    Protected _Date8 As Date
    Protected _Date9 As Date
    Protected _Date10 As Date
    Protected _Date11 As Date
    Protected _Date12 As Date
    Protected _Date13 As Date
    Protected _Date14 As Date
    Protected _Date15 As Date
    Protected _Date16 As Date
    Protected _Date17 As Date
    Protected _Date18 As Date
    Protected _Date19 As Date
    Protected _Date20 As Date
    ''' <summary>
    ''' Money slots use Decimal, which keeps exact base-10 amounts, and they default to 0.
    ''' </summary>
    Protected _Money1 As Decimal
    Protected _Money2 As Decimal
    Protected _Money3 As Decimal
    Protected _Money4 As Decimal
    Protected _Money5 As Decimal
    Protected _Money6 As Decimal
    Protected _Money7 As Decimal
    Protected _Money8 As Decimal
    Protected _Money9 As Decimal
    Protected _Money10 As Decimal
    Protected _Money11 As Decimal
    Protected _Money12 As Decimal
    Protected _Money13 As Decimal
    Protected _Money14 As Decimal
    Protected _Money15 As Decimal
    Protected _Money16 As Decimal
    Protected _Money17 As Decimal
    Protected _Money18 As Decimal
    Protected _Money19 As Decimal
    Protected _Money20 As Decimal
    ''' <summary>
    ''' Integer slots default to 0, so a stored zero and an unset value look the same.
    ''' </summary>
    Protected _Integer1 As Integer
    Protected _Integer2 As Integer
    Protected _Integer3 As Integer
    Protected _Integer4 As Integer
    Protected _Integer5 As Integer
    Protected _Integer6 As Integer
    Protected _Integer7 As Integer
    Protected _Integer8 As Integer
    Protected _Integer9 As Integer
    Protected _Integer10 As Integer
    Protected _Integer11 As Integer
    Protected _Integer12 As Integer
    Protected _Integer13 As Integer
    Protected _Integer14 As Integer
    Protected _Integer15 As Integer
    Protected _Integer16 As Integer
    Protected _Integer17 As Integer
    Protected _Integer18 As Integer
    Protected _Integer19 As Integer
    Protected _Integer20 As Integer
    ''' <summary>
    ''' Boolean slots default to False.
    ''' </summary>
    Protected _Boolean1 As Boolean
    Protected _Boolean2 As Boolean
    Protected _Boolean3 As Boolean
    Protected _Boolean4 As Boolean
    Protected _Boolean5 As Boolean
    Protected _Boolean6 As Boolean
    Protected _Boolean7 As Boolean
    Protected _Boolean8 As Boolean
    Protected _Boolean9 As Boolean
    Protected _Boolean10 As Boolean
    Protected _Boolean11 As Boolean
    Protected _Boolean12 As Boolean
    Protected _Boolean13 As Boolean
    Protected _Boolean14 As Boolean
    Protected _Boolean15 As Boolean
    Protected _Boolean16 As Boolean
    Protected _Boolean17 As Boolean
    Protected _Boolean18 As Boolean
    Protected _Boolean19 As Boolean
    Protected _Boolean20 As Boolean
    ''' <summary>
    ''' Audit columns record who created and last modified the row, and when; the user IDs default
    ''' to 0.
    ''' </summary>
    Protected _CreateByUserID As Integer
    Protected _CreateDate As DateTime
    Protected _ModifyByUserID As Integer
    Protected _ModifyDate As DateTime
    ''' <summary>
    ''' Text21 through Text30 are declared after the audit fields rather than next to Text20, so
    ''' member order here does not follow slot number.
    ''' </summary>
    Protected _Text21 As String
    Protected _Text22 As String
    Protected _Text23 As String
    Protected _Text24 As String
    Protected _Text25 As String
    Protected _Text26 As String
    Protected _Text27 As String
    Protected _Text28 As String
    Protected _Text29 As String
    Protected _Text30 As String

    ''' <summary>
    ''' Gives derived code one place to get the cGlobal context without checking whether an
    ''' instance-specific one was supplied.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' When no per-instance cGlobal has been assigned, the property returns GlobalsShared
            ' instead, so one shared context serves every item that was not given its own.
            If _GlobalClass Is Nothing Then
                Return GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Each change event uses the standard EventHandler signature, so a subscriber receives the
    ''' sender and an EventArgs and can watch one column at a time.
    ''' </summary>
    Public Event Boolean17Changed As EventHandler
    Public Event Boolean18Changed As EventHandler
    Public Event Boolean19Changed As EventHandler
    Public Event Boolean20Changed As EventHandler
    Public Event CreateByUserIDChanged As EventHandler
    Public Event CreateDateChanged As EventHandler
    Public Event ModifyByUserIDChanged As EventHandler
    Public Event ModifyDateChanged As EventHandler
    Public Event Text21Changed As EventHandler
    Public Event Text22Changed As EventHandler
    Public Event Text23Changed As EventHandler
    Public Event Text24Changed As EventHandler
    Public Event Text25Changed As EventHandler
    Public Event Text26Changed As EventHandler
    Public Event Text27Changed As EventHandler
    Public Event Text28Changed As EventHandler
    Public Event Text29Changed As EventHandler
    Public Event Text30Changed As EventHandler

End Class
