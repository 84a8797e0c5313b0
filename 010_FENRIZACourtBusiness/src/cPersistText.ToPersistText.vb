Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports FENRIZA
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


''' <summary>
''' Stores text replacements for the text properties of controls used in BM Client - Individual Row Class for the tblPersistText Table
''' </summary>
''' <remarks>Table for storing text replacements for control text properties </remarks>
<Description("Stores text replacements for the text properties of controls used in BM Client - Individual Row Class for the tblPersistText Table")> _
Public Class cPersistText
    Inherits cBasePersistText

#Region "Constructor(s)"
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' Sets no database or globals here. The Obsolete attribute turns any direct call into a
    ''' compiler warning.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copies only these eight fields into a new PersistText. The row's key and create/modify
    ''' fields are not set on the result.
    ''' </summary>
    Public Function ToPersistText() As PersistText
        Dim pt As New PersistText()

        With pt
            .FormName = Me.FormName
            .ElementName = Me.ElementName
            .TextReplacement = Me.TextReplacement
            .ParentName = Me.ParentName
            .ControlType = Me.ControlType
            .ControlName = Me.ControlName
            .ParentContainerName = Me.ParentContainerName
            .Hidden = Me.Hidden
        End With

        Return pt
    End Function

#End Region

#Region "Finders"


#End Region


End Class
