' Three selection kinds by declaration order: Single 0, Multi 1, MultiForm 2.
#Region "Imports"
Imports System
Imports System.Drawing
Imports FENRIZA.SharedRemoting.Attributes
#End Region

Public Enum DocumentTemplatePromptSelectionType
    [Single]
    [Multi]
    [MultiForm]
End Enum
