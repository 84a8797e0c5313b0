''' <summary>
''' Holds the enumerations for decision sources, image categories, scan modes, form output, view
''' modes and editability, nested in one class so each is referenced through the class name.
''' </summary>
Public Class Enums
    Public Enum DecisionSource
        eMagistrate
        ePAO
        eVAB
    End Enum
    Public Enum ImageType
        Petition
        Evidence
        PAOEvidence
        Worksheet
        Misc
    End Enum
    Public Enum ScanTypes
        ''' <summary>
        ''' The default value 0 is AppendToBatch, not None.
        ''' </summary>
        None = -1
        AppendToBatch = 0
        NewBatch = 1
        RescanBatch = 2
        RescanPage = 3
    End Enum
    Public Enum FormTypes
        Web
        Print
    End Enum
    Public Enum ImageViewMode
        Petition
        Payment
        Folio
    End Enum

    Public Enum PetitionViewMode
        Search
        Queue
        NewTransaction
    End Enum

    Public Enum ImageEditable
        ''' <summary>
        ''' eUneditable is the first implicitly numbered member, so it is 0 and an unset
        ''' ImageEditable value means uneditable.
        ''' </summary>
        eUneditable
        eEditable
    End Enum


End Class
