' Concrete template-highlight collection and row classes. The row class adds setup from a template
' and passes deletes and saves on to its child highlight-template-object collection. Initialize
' sets a default code and description. For the two citation grid controls, it also creates one
' child per template object that is neither a header nor part of a sub-template, saves those
' children, and records the template's ID. Delete and Save both handle the children before the
' highlight row itself.
Imports System

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court
Imports FENRIZA.Court.BusinessInterfaces

<System.ComponentModel.Description("Holds data about the highlights to use for a template. - Collection of cTemplateHighlight objects for tblTemplateHighlight Table")> _
Public Class cTemplateHighlights
    Inherits cBaseTemplateHighlights

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

End Class

<System.ComponentModel.Description("Holds data about the highlights to use for a template. - Individual Row Class for the tblTemplateHighlight Table")> _
Public Class cTemplateHighlight
    Inherits cBaseTemplateHighlight

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub Initialize(ByVal template As cTemplate)
        HighlightCode = "New Style"
        HighlightDescription = "New Style Description"
        Dim oHighlightObject As cTemplateHighlightTemplateObject
        If template IsNot Nothing Then
            ' The control name is compared without regard to case. Other controls get no child
            ' objects, only the TemplateID.
            If String.Compare(template.ControlName, "uccitationgrid", True) = 0 OrElse String.Compare(template.ControlName, "uccitationQAgrid", True) = 0 Then
                oHighlightObject = Nothing
                For Each oTemplateObject As cTemplateObject In template.TemplateObjects
                    ' ObjectType is trimmed and compared without regard to case, so " Header" is
                    ' skipped as well. Any object with a positive SubTemplateID is also skipped.
                    If String.Compare(oTemplateObject.ObjectType.Trim, "header", True) <> 0 AndAlso Not (oTemplateObject.SubTemplateID > 0) Then
                        oHighlightObject = TemplateHighlightTemplateObjects.CreateNew()
                        With oHighlightObject
                            .TemplateObjectID = oTemplateObject.TemplateObjectID
                            ' Each child takes this highlight's TemplateHighlightID as it stands
                            ' when the child is created.
                            .TemplateHighlightID = TemplateHighlightID
                        End With
                    End If
                Next
                oHighlightObject = Nothing
                TemplateHighlightTemplateObjects.Save()
            End If
            ' TemplateID is set even when no child objects were built.
            TemplateID = template.TemplateID
        End If
    End Sub

    ''' <summary>
    ''' Children are marked deleted without saving, and are saved only when bSave is True, before
    ''' the base delete runs.
    ''' </summary>
    Public Overrides Sub Delete(Optional ByVal bSave As Boolean = False)
        For Each oItem As cTemplateHighlightTemplateObject In TemplateHighlightTemplateObjects
            oItem.Delete(False)
        Next
        If bSave Then TemplateHighlightTemplateObjects.Save()
        MyBase.Delete(bSave)
    End Sub

    Public Overrides Function Save() As Integer
        Dim lReturn As Integer = 0
        ' Children are saved before the row, and the result is the sum of both return values; for
        ' example, 3 from the children plus 1 from the row gives 4.
        lReturn += TemplateHighlightTemplateObjects.Save()
        lReturn += MyBase.Save()
        Return lReturn
    End Function

    Public Overrides Function ToString() As String
        Return HighlightDescription
    End Function

End Class
