Imports System.ComponentModel
Imports FENRIZA.SharedRemoting

#Region "  cBaseStatute class  "

Partial Public MustInherit Class cBaseStatute
    Inherits FENRIZABaseClassItem
#Region "Statute Field Change Events"

#Region "  UserDefinedCodeChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "UserDefinedCode" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""UserDefinedCode"" property changes."), Category("Field Change Events")>
    Public Event UserDefinedCodeChanged As EventHandler

#End Region

#Region "  StatuteNumberChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "StatuteNumber" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""StatuteNumber"" property changes."), Category("Field Change Events")>
    Public Event StatuteNumberChanged As EventHandler

#End Region

#Region "  StatuteShortDescriptionChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "StatuteShortDescription" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""StatuteShortDescription"" property changes."), Category("Field Change Events")>
    Public Event StatuteShortDescriptionChanged As EventHandler

#End Region

#Region "  StatuteLongDescriptionChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "StatuteLongDescription" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""StatuteLongDescription"" property changes."), Category("Field Change Events")>
    Public Event StatuteLongDescriptionChanged As EventHandler

#End Region

#Region "  ActiveChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "Active" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""Active"" property changes."), Category("Field Change Events")>
    Public Event ActiveChanged As EventHandler

#End Region

#Region "  ChargeLevelChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "ChargeLevel" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ChargeLevel"" property changes."), Category("Field Change Events")>
    Public Event ChargeLevelChanged As EventHandler

#End Region

#Region "  ChargeDegreeChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "ChargeDegree" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ChargeDegree"" property changes."), Category("Field Change Events")>
    Public Event ChargeDegreeChanged As EventHandler

#End Region

#Region "  GeneralOffenseCharacterChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "GeneralOffenseCharacter" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""GeneralOffenseCharacter"" property changes."), Category("Field Change Events")>
    Public Event GeneralOffenseCharacterChanged As EventHandler

#End Region

#Region "  ChapterChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "Chapter" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""Chapter"" property changes."), Category("Field Change Events")>
    Public Event ChapterChanged As EventHandler

#End Region

#Region "  SectionChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "Section" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""Section"" property changes."), Category("Field Change Events")>
    Public Event SectionChanged As EventHandler

#End Region

#Region "  SubsectionChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "Subsection" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""Subsection"" property changes."), Category("Field Change Events")>
    Public Event SubsectionChanged As EventHandler

#End Region

#Region "  OrdinanceNumberChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "OrdinanceNumber" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""OrdinanceNumber"" property changes."), Category("Field Change Events")>
    Public Event OrdinanceNumberChanged As EventHandler

#End Region

#Region "  StateCodeChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "StateCode" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""StateCode"" property changes."), Category("Field Change Events")>
    Public Event StateCodeChanged As EventHandler

#End Region

#Region "  OffenseActivityChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "OffenseActivity" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""OffenseActivity"" property changes."), Category("Field Change Events")>
    Public Event OffenseActivityChanged As EventHandler

#End Region

#Region "  ChargeCodeChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "ChargeCode" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ChargeCode"" property changes."), Category("Field Change Events")>
    Public Event ChargeCodeChanged As EventHandler

#End Region

#Region "  ViolationCodeChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "ViolationCode" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""ViolationCode"" property changes."), Category("Field Change Events")>
    Public Event ViolationCodeChanged As EventHandler

#End Region

#Region "  StateStatuteChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "StateStatute" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""StateStatute"" property changes."), Category("Field Change Events")>
    Public Event StateStatuteChanged As EventHandler

#End Region

#Region "  CitationRequiredChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "CitationRequired" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""CitationRequired"" property changes."), Category("Field Change Events")>
    Public Event CitationRequiredChanged As EventHandler

#End Region

#Region "  TemplateIDChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "TemplateID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""TemplateID"" property changes."), Category("Field Change Events")>
    Public Event TemplateIDChanged As EventHandler

#End Region

#Region "  DefaultCourtTypeIDChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "DefaultCourtTypeID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""DefaultCourtTypeID"" property changes."), Category("Field Change Events")>
    Public Event DefaultCourtTypeIDChanged As EventHandler

#End Region

#Region "  DefaultCaseTypeIDChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "DefaultCaseTypeID" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""DefaultCaseTypeID"" property changes."), Category("Field Change Events")>
    Public Event DefaultCaseTypeIDChanged As EventHandler

#End Region

#Region "  MinFineAmountChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "MinFineAmount" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""MinFineAmount"" property changes."), Category("Field Change Events")>
    Public Event MinFineAmountChanged As EventHandler

#End Region

#Region "  MaxFineAmountChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "MaxFineAmount" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""MaxFineAmount"" property changes."), Category("Field Change Events")>
    Public Event MaxFineAmountChanged As EventHandler

#End Region

#Region "  DiscretionaryFineAmountChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "DiscretionaryFineAmount" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""DiscretionaryFineAmount"" property changes."), Category("Field Change Events")>
    Public Event DiscretionaryFineAmountChanged As EventHandler

#End Region

#Region "  MinCourtCostChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "MinCourtCost" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""MinCourtCost"" property changes."), Category("Field Change Events")>
    Public Event MinCourtCostChanged As EventHandler

#End Region

#Region "  MaxCourtCostChanged Event  "

    ''' <summary>
    ''' Event fired when the value in the "MaxCourtCost" property changes.
    ''' </summary>
    <Description("Event fired when the value in the ""MaxCourtCost"" property changes."), Category("Field Change Events")>
    Public Event MaxCourtCostChanged As EventHandler

#End Region

#End Region

End Class

#End Region
