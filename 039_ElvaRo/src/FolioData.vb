' Holds one folio's data for a petition as a plain serializable record. The record covers owner
' contact details, paired before/after valuation figures, classification codes, a legal
' description and create/modify audit stamps. All monetary figures are kept as text, so any
' parsing, arithmetic or formatting is left to callers. Every property is a thin wrapper over one
' private field, and there is no validation, cross-field rule or required order of assignment.
' HasWebData is the only field that starts with a non-default value.
Imports System

''' <summary>
''' Serialization captures the private fields rather than the properties, so renaming, removing or
''' retyping a field can stop previously serialized instances from loading back.
''' </summary>
<Serializable()> _
Public Class FolioData

    ''' <summary>
    ''' Both identifiers start at 0 until assigned, so a freshly constructed instance cannot be told
    ''' apart from one whose IDs were explicitly set to 0.
    ''' </summary>
    Private _PetitionFolioID As Integer
    Private _PetitionID As Integer
    Private _FolioNumber As String
    Private _OwnerName As String
    Private _OwnerAddress As String
    Private _OwnerCity As String
    Private _OwnerState As String
    Private _OwnerZip As String
    ''' <summary>
    ''' Each figure comes as a Before/After pair of strings holding whatever text the caller
    ''' supplied. For example, "100,000" and "100000" are stored and compared as different values,
    ''' and nothing here checks that either is numeric.
    ''' </summary>
    Private _MarketValueBefore As String
    Private _MarketValueAfter As String
    Private _AssessedValueBefore As String
    Private _AssessedValueAfter As String
    ''' <summary>
    ''' These two fields are exposed through the ExemptionValueBefore and ExemptionValueAfter
    ''' properties, not through properties carrying their own names.
    ''' </summary>
    Private _ExistingExemptionsBefore As String
    Private _ExistingExemptionsAfter As String
    Private _TaxableValueBefore As String
    Private _TaxableValueAfter As String
    Private _AgricultureValueBefore As String
    Private _AgricultureValueAfter As String
    Private _ExemptionSpecialValueBefore As String
    Private _ExemptionSpecialValueAfter As String
    Private _DORUseCode As String
    Private _TaxDistrictCode As String
    Private _ExemptionSpecialCodes As String
    Private _LegalDescription As String
    Private _CreateByUserID As Integer
    ''' <summary>
    ''' Both DateTime fields default to DateTime.MinValue until assigned, which callers may need to
    ''' treat as "not set".
    ''' </summary>
    Private _CreateDate As DateTime
    Private _ModifyByUserID As Integer
    Private _ModifyDate As DateTime
    ''' <summary>
    ''' The True initializer runs on construction, so a new instance reports web data until a caller
    ''' clears it.
    ''' </summary>
    Private _HasWebData As Boolean = True

    ''' <summary>
    ''' Land, building and extra values form a second Before/After group that is independent of the
    ''' market, assessed and taxable figures above; no total is computed or enforced between them.
    ''' </summary>
    Private _LandValueBefore As String
    Private _BuildingValueBefore As String
    Private _ExtraValueBefore As String
    Private _LandValueAfter As String
    Private _BuildingValueAfter As String
    Private _ExtraValueAfter As String

    ''' <summary>
    ''' Site, omission, other, calc, pollution-control taxable and service values form a third
    ''' Before/After group, again with no relationship enforced among its members or with the other
    ''' groups.
    ''' </summary>
    Private _SiteValueBefore As String
    Private _OmissionValueBefore As String
    Private _OtherValueBefore As String
    Private _CalcValueBefore As String
    Private _PolutionControlTaxableValueBefore As String
    Private _ServiceValueBefore As String

    Private _SiteValueAfter As String
    Private _OmissionValueAfter As String
    Private _OtherValueAfter As String
    Private _CalcValueAfter As String
    Private _PolutionControlTaxableValueAfter As String
    Private _ServiceValueAfter As String

    Public Property PetitionFolioID() As Integer
        Get
            Return Me._PetitionFolioID
        End Get
        Set(ByVal Value As Integer)
            ' For a value type the compare-then-assign guard has the same effect as a plain
            ' assignment; it only skips a redundant write and raises no notification.
            If Me._PetitionFolioID <> Value Then
                Me._PetitionFolioID = Value
            End If
        End Set
    End Property


    Public Property PetitionID() As Integer
        Get
            Return Me._PetitionID
        End Get
        Set(ByVal Value As Integer)
            If Me._PetitionID <> Value Then
                Me._PetitionID = Value
            End If
        End Set
    End Property


    Public Property FolioNumber() As String
        Get
            Return Me._FolioNumber
        End Get
        Set(ByVal Value As String)
            ' VB's string <> operator treats Nothing and "" as equal, so if the field holds
            ' Nothing and "" is assigned, the comparison is False and the field stays Nothing. The
            ' reverse case likewise leaves "" in place. Case sensitivity follows the project's
            ' Option Compare setting.
            If Me._FolioNumber <> Value Then
                Me._FolioNumber = Value
            End If
        End Set
    End Property


    Public Property OwnerName() As String
        Get
            Return Me._OwnerName
        End Get
        Set(ByVal Value As String)
            If Me._OwnerName <> Value Then
                Me._OwnerName = Value
            End If
        End Set
    End Property


    Public Property OwnerAddress() As String
        Get
            Return Me._OwnerAddress
        End Get
        Set(ByVal Value As String)
            If Me._OwnerAddress <> Value Then
                Me._OwnerAddress = Value
            End If
        End Set
    End Property


    Public Property OwnerCity() As String
        Get
            Return Me._OwnerCity
        End Get
        Set(ByVal Value As String)
            If Me._OwnerCity <> Value Then
                Me._OwnerCity = Value
            End If
        End Set
    End Property


    Public Property OwnerState() As String
        Get
            Return Me._OwnerState
        End Get
        Set(ByVal Value As String)
            If Me._OwnerState <> Value Then
                Me._OwnerState = Value
            End If
        End Set
    End Property


    Public Property OwnerZip() As String
        Get
            Return Me._OwnerZip
        End Get
        Set(ByVal Value As String)
            If Me._OwnerZip <> Value Then
                Me._OwnerZip = Value
            End If
        End Set
    End Property


    Public Property MarketValueBefore() As String
        Get
            Return Me._MarketValueBefore
        End Get
        Set(ByVal Value As String)
            ' The same Nothing-versus-empty behaviour of the guard applies to every string setter
            ' in this class, so callers that distinguish a missing value from a blank one should
            ' not rely on the setter to switch between them.
            If Me._MarketValueBefore <> Value Then
                Me._MarketValueBefore = Value
            End If
        End Set
    End Property


    Public Property MarketValueAfter() As String
        Get
            Return Me._MarketValueAfter
        End Get
        Set(ByVal Value As String)
            If Me._MarketValueAfter <> Value Then
                Me._MarketValueAfter = Value
            End If
        End Set
    End Property


    Public Property AssessedValueBefore() As String
        Get
            Return Me._AssessedValueBefore
        End Get
        Set(ByVal Value As String)
            If Me._AssessedValueBefore <> Value Then
                Me._AssessedValueBefore = Value
            End If
        End Set
    End Property


    Public Property AssessedValueAfter() As String
        Get
            Return Me._AssessedValueAfter
        End Get
        Set(ByVal Value As String)
            If Me._AssessedValueAfter <> Value Then
                Me._AssessedValueAfter = Value
            End If
        End Set
    End Property


    ''' <summary>
    ''' Reads and writes the _ExistingExemptionsBefore field, so serialized data and any code using
    ''' the field name see it under that name rather than ExemptionValueBefore.
    ''' </summary>
    Public Property ExemptionValueBefore() As String
        Get
            Return Me._ExistingExemptionsBefore
        End Get
        Set(ByVal Value As String)
            If Me._ExistingExemptionsBefore <> Value Then
                Me._ExistingExemptionsBefore = Value
            End If
        End Set
    End Property


    ''' <summary>
    ''' Paired with the property above and backed by _ExistingExemptionsAfter.
    ''' </summary>
    Public Property ExemptionValueAfter() As String
        Get
            Return Me._ExistingExemptionsAfter
        End Get
        Set(ByVal Value As String)
            If Me._ExistingExemptionsAfter <> Value Then
                Me._ExistingExemptionsAfter = Value
            End If
        End Set
    End Property


    Public Property TaxableValueBefore() As String
        Get
            Return Me._TaxableValueBefore
        End Get
        Set(ByVal Value As String)
            If Me._TaxableValueBefore <> Value Then
                Me._TaxableValueBefore = Value
            End If
        End Set
    End Property


    Public Property TaxableValueAfter() As String
        Get
            Return Me._TaxableValueAfter
        End Get
        Set(ByVal Value As String)
            If Me._TaxableValueAfter <> Value Then
                Me._TaxableValueAfter = Value
            End If
        End Set
    End Property


    Public Property AgricultureValueBefore() As String
        Get
            Return Me._AgricultureValueBefore
        End Get
        Set(ByVal Value As String)
            If Me._AgricultureValueBefore <> Value Then
                Me._AgricultureValueBefore = Value
            End If
        End Set
    End Property


    Public Property AgricultureValueAfter() As String
        Get
            Return Me._AgricultureValueAfter
        End Get
        Set(ByVal Value As String)
            If Me._AgricultureValueAfter <> Value Then
                Me._AgricultureValueAfter = Value
            End If
        End Set
    End Property


    Public Property ExemptionSpecialValueBefore() As String
        Get
            Return Me._ExemptionSpecialValueBefore

        End Get
        Set(ByVal Value As String)
            If Me._ExemptionSpecialValueBefore <> Value Then
                Me._ExemptionSpecialValueBefore = Value
            End If
        End Set
    End Property


    Public Property ExemptionSpecialValueAfter() As String
        Get
            Return Me._ExemptionSpecialValueAfter
        End Get
        Set(ByVal Value As String)
            If Me._ExemptionSpecialValueAfter <> Value Then
                Me._ExemptionSpecialValueAfter = Value
            End If
        End Set
    End Property


    ''' <summary>
    ''' Land value before, stored as text like the other figures; for example, setting it to "" on a
    ''' new instance leaves it Nothing because of the string comparison in the guard.
    ''' </summary>
    Public Property LandValueBefore() As String
        Get
            Return Me._LandValueBefore

        End Get
        Set(ByVal Value As String)
            If Me._LandValueBefore <> Value Then
                Me._LandValueBefore = Value
            End If
        End Set
    End Property

    Public Property BuildingValueBefore() As String
        Get
            Return Me._BuildingValueBefore

        End Get
        Set(ByVal Value As String)
            If Me._BuildingValueBefore <> Value Then
                Me._BuildingValueBefore = Value
            End If
        End Set
    End Property

    Public Property ExtraValueBefore() As String
        Get
            Return Me._ExtraValueBefore

        End Get
        Set(ByVal Value As String)
            If Me._ExtraValueBefore <> Value Then
                Me._ExtraValueBefore = Value
            End If
        End Set
    End Property


    Public Property LandValueAfter() As String
        Get
            Return Me._LandValueAfter
        End Get
        Set(ByVal Value As String)
            If Me._LandValueAfter <> Value Then
                Me._LandValueAfter = Value
            End If
        End Set
    End Property

    Public Property BuildingValueAfter() As String
        Get
            Return Me._BuildingValueAfter
        End Get
        Set(ByVal Value As String)
            If Me._BuildingValueAfter <> Value Then
                Me._BuildingValueAfter = Value
            End If
        End Set
    End Property

    Public Property ExtraValueAfter() As String
        Get
            Return Me._ExtraValueAfter
        End Get
        Set(ByVal Value As String)
            If Me._ExtraValueAfter <> Value Then
                Me._ExtraValueAfter = Value
            End If
        End Set
    End Property

    Public Property SiteValueBefore() As String
        Get
            Return Me._SiteValueBefore

        End Get
        Set(ByVal Value As String)
            If Me._SiteValueBefore <> Value Then
                Me._SiteValueBefore = Value
            End If
        End Set
    End Property
    Public Property OmissionValueBefore() As String
        Get
            Return Me._OmissionValueBefore

        End Get
        Set(ByVal Value As String)
            If Me._OmissionValueBefore <> Value Then
                Me._OmissionValueBefore = Value
            End If
        End Set
    End Property
    Public Property OtherValueBefore() As String
        Get
            Return Me._OtherValueBefore

        End Get
        Set(ByVal Value As String)
            If Me._OtherValueBefore <> Value Then
                Me._OtherValueBefore = Value
            End If
        End Set
    End Property
    Public Property CalcValueBefore() As String
        Get
            Return Me._CalcValueBefore

        End Get
        Set(ByVal Value As String)
            If Me._CalcValueBefore <> Value Then
                Me._CalcValueBefore = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The property name keeps the field's spelling, so any code, binding or mapping that refers to
    ''' it must use PolutionControlTaxableValueBefore exactly.
    ''' </summary>
    Public Property PolutionControlTaxableValueBefore() As String
        Get
            Return Me._PolutionControlTaxableValueBefore

        End Get
        Set(ByVal Value As String)
            If Me._PolutionControlTaxableValueBefore <> Value Then
                Me._PolutionControlTaxableValueBefore = Value
            End If
        End Set
    End Property
    Public Property ServiceValueBefore() As String
        Get
            Return Me._ServiceValueBefore
        End Get
        Set(ByVal Value As String)
            If Me._ServiceValueBefore <> Value Then
                Me._ServiceValueBefore = Value
            End If
        End Set
    End Property

    Public Property SiteValueAfter() As String
        Get
            Return Me._SiteValueAfter

        End Get
        Set(ByVal Value As String)
            If Me._SiteValueAfter <> Value Then
                Me._SiteValueAfter = Value
            End If
        End Set
    End Property
    Public Property OmissionValueAfter() As String
        Get
            Return Me._OmissionValueAfter
        End Get
        Set(ByVal Value As String)
            If Me._OmissionValueAfter <> Value Then
                Me._OmissionValueAfter = Value
            End If
        End Set
    End Property
    Public Property OtherValueAfter() As String
        Get
            Return Me._OtherValueAfter
        End Get
        Set(ByVal Value As String)
            If Me._OtherValueAfter <> Value Then
                Me._OtherValueAfter = Value
            End If
        End Set
    End Property
    Public Property CalcValueAfter() As String
        Get
            Return Me._CalcValueAfter

        End Get
        Set(ByVal Value As String)
            If Me._CalcValueAfter <> Value Then
                Me._CalcValueAfter = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same spelling as the Before member, and it must match wherever this property is referenced
    ''' by name.
    ''' </summary>
    Public Property PolutionControlTaxableValueAfter() As String
        Get
            Return Me._PolutionControlTaxableValueAfter
        End Get
        Set(ByVal Value As String)
            If Me._PolutionControlTaxableValueAfter <> Value Then
                Me._PolutionControlTaxableValueAfter = Value
            End If
        End Set
    End Property
    Public Property ServiceValueAfter() As String
        Get
            Return Me._ServiceValueAfter
        End Get
        Set(ByVal Value As String)
            If Me._ServiceValueAfter <> Value Then
                Me._ServiceValueAfter = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Codes are stored as free text with no lookup or format check; the DOR use code, tax district
    ''' code and exemption special codes are independent of each other.
    ''' </summary>
    Public Property DORUseCode() As String
        Get
            Return Me._DORUseCode
        End Get
        Set(ByVal Value As String)
            If Me._DORUseCode <> Value Then
                Me._DORUseCode = Value
            End If
        End Set
    End Property


    Public Property TaxDistrictCode() As String
        Get
            Return Me._TaxDistrictCode
        End Get
        Set(ByVal Value As String)
            If Me._TaxDistrictCode <> Value Then
                Me._TaxDistrictCode = Value
            End If
        End Set
    End Property


    ''' <summary>
    ''' A single string holds the special codes, so any list structure inside it, such as
    ''' separators, is defined by whoever fills it, not by this class.
    ''' </summary>
    Public Property ExemptionSpecialCodes() As String
        Get
            Return Me._ExemptionSpecialCodes
        End Get
        Set(ByVal Value As String)
            If Me._ExemptionSpecialCodes <> Value Then
                Me._ExemptionSpecialCodes = Value
            End If
        End Set
    End Property


    Public Property LegalDescription() As String
        Get
            Return Me._LegalDescription
        End Get
        Set(ByVal Value As String)
            If Me._LegalDescription <> Value Then
                Me._LegalDescription = Value
            End If
        End Set
    End Property


    ''' <summary>
    ''' The audit fields are never filled in automatically; the code that creates or updates the
    ''' record must set the user IDs and dates itself.
    ''' </summary>
    Public Property CreateByUserID() As Integer
        Get
            Return Me._CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If Me._CreateByUserID <> Value Then
                Me._CreateByUserID = Value
            End If
        End Set
    End Property


    Public Property CreateDate() As DateTime
        Get
            Return Me._CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime inequality compares only the tick count and ignores Kind, so assigning the
            ' same instant with a different Kind is skipped and the stored Kind is kept.
            If Me._CreateDate <> Value Then
                Me._CreateDate = Value
            End If
        End Set
    End Property


    Public Property ModifyByUserID() As Integer
        Get
            Return Me._ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If Me._ModifyByUserID <> Value Then
                Me._ModifyByUserID = Value
            End If
        End Set
    End Property


    Public Property ModifyDate() As DateTime
        Get
            Return Me._ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            ' Same tick-only comparison as CreateDate, so a ModifyDate differing only in Kind is
            ' not written.
            If Me._ModifyDate <> Value Then
                Me._ModifyDate = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Unlike every other property, this one starts as True rather than the type's default.
    ''' </summary>
    Public Property HasWebData() As Boolean
        Get
            Return Me._HasWebData
        End Get
        Set(ByVal Value As Boolean)
            ' Assigned without the compare guard used elsewhere; for a Boolean the result is the
            ' same either way.
            Me._HasWebData = Value
        End Set
    End Property

End Class
