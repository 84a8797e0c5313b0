Imports System

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court
Imports FENRIZA.Court.BusinessInterfaces

''' <summary>
''' Collection of cTemplateHighlightTemplateObject rows. Its lookups find a row through the template
''' object it refers to, matched by table and field name.
''' </summary>
<System.ComponentModel.Description("Holds the x,y,h and w data for a highlighting per template highlight...one to one with tblTemplateObject corresponding to the template. - Collection of cTemplateHighlightTemplateObject objects for tblTemplateHighlightTemplateObject Table")> _
Public Class cTemplateHighlightTemplateObjects
    Inherits cBaseTemplateHighlightTemplateObjects

    ''' <summary>
    ''' Preferred constructor. The database and global object go straight to the base class, and the
    ''' lookups below read the inherited GlobalClass.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Marked Obsolete without the error flag, so callers get a compiler warning rather than an
    ''' error.
    ''' </summary>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Resolves each item through GlobalClass.TemplateObjects by its ID, then matches table and
    ''' field name without regard to case. Returns the first match, or Nothing.
    ''' </summary>
    Public Function GetByTableNameFieldName(ByVal FieldTableName As String, ByVal FieldName As String) As cTemplateHighlightTemplateObject
        Dim oTemplateObject As cTemplateObject = Nothing
        For Each oItem As cTemplateHighlightTemplateObject In Me
            ' The Contains check keeps an ID with no entry in TemplateObjects from being passed to
            ' the indexer.
            If GlobalClass.TemplateObjects.Contains(oItem.TemplateObjectID) Then oTemplateObject = GlobalClass.TemplateObjects(oItem.TemplateObjectID)
            If oTemplateObject IsNot Nothing Then
                ' Both names must match, ignoring case. "TBLCASE" and "casenumber" match a
                ' template object with "tblCase" and "CaseNumber", but a matching table name alone
                ' does not.
                If String.Compare(oTemplateObject.FieldTableName, FieldTableName, True) = 0 AndAlso String.Compare(oTemplateObject.FieldName, FieldName, True) = 0 Then Return oItem
            End If
        Next
        ' Reached for an empty collection or when no item's template object matches both names.
        Return Nothing
    End Function

    ''' <summary>
    ''' Expects "Table.Field", and each part is trimmed. For example " tblCase . CaseNumber " looks
    ''' up "tblCase" and "CaseNumber". Any other count of dot-separated parts returns Nothing, and a
    ''' Nothing tag throws on Trim.
    ''' </summary>
    Public Function GetByTableNameFieldName(ByVal ControlTag As String) As cTemplateHighlightTemplateObject
        Dim aParts() As String = Split(ControlTag.Trim, ".")
        ' Exactly one dot is required. "tblCase.CaseNumber" splits into 2 parts and is looked up,
        ' while "CaseNumber" (1 part) or "dbo.tblCase.CaseNumber" (3 parts) go to the Else branch.
        If aParts.Length = 2 Then
            Dim sTableName As String = aParts(0).Trim
            Dim sFieldName As String = aParts(1).Trim
            ' The trimmed names are already copied into locals, so clearing and emptying the array
            ' here does not change what is looked up.
            Array.Clear(aParts, 0, aParts.Length)
            Array.Resize(aParts, 0)
            aParts = Nothing
            Return GetByTableNameFieldName(sTableName, sFieldName)
        Else
            Array.Clear(aParts, 0, aParts.Length)
            Array.Resize(aParts, 0)
            aParts = Nothing
            Return Nothing
        End If
    End Function

End Class

''' <summary>
''' One row of tblTemplateHighlightTemplateObject. Its TemplateObjectID links it to an entry in
''' GlobalClass.TemplateObjects for the lookups above.
''' </summary>
<System.ComponentModel.Description("Holds the x,y,h and w data for a highlighting per template highlight...one to one with tblTemplateObject corresponding to the template. - Individual Row Class for the tblTemplateHighlightTemplateObject Table")> _
Public Class cTemplateHighlightTemplateObject
    Inherits cBaseTemplateHighlightTemplateObject

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

End Class
