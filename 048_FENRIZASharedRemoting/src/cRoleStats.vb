' Carries one role's summary row and formats it as a multi-line text description.
Imports ElvaRo.Conversion
Imports ElvaRo.StringUtils

Public Class cRoleStats
    Public RoleID As Integer
    Public Active As Boolean = False
    Public RoleDescription As String
    Public RoleName As String
    Public MemberCount As Integer
    ''' <summary>
    ''' The row needs columns RoleID, Active, RoleDescription, RoleName and MemberCount; DataRow
    ''' throws ArgumentException for an absent name.
    ''' </summary>
    Public Sub InitFromDataRow(pRow As DataRow)
        RoleID = CIntFromObj(pRow("RoleID"))
        Active = CBoolFromObj(pRow("Active"))
        RoleDescription = GetString(pRow("RoleDescription"), "")
        RoleName = GetString(pRow("RoleName"), "")
        MemberCount = CIntFromObj(pRow("MemberCount"))
    End Sub

    Public Function GetLongDescription() As String
        Dim buff As New System.Text.StringBuilder
        buff.Append("Role: ")
        buff.Append(RoleName)
        buff.Append(" (")
        buff.Append(RoleID.ToString)
        buff.Append(") - ")
        ' Role 3 "Admins", active, 2 members gives "Role: Admins (3) - Active", the description, a
        ' dashed line, then "2 total members"; a count of 1 drops the "s".
        buff.Append(IIf(Active, "A", "Ina").ToString)
        buff.Append("ctive")
        buff.Append(vbCrLf)
        buff.Append(RoleDescription)
        buff.Append(vbCrLf)
        buff.Append("-------------")
        buff.Append(vbCrLf)
        buff.Append(MemberCount.ToString)
        buff.Append(" total member" & IIf(MemberCount = 1, "", "s").ToString)
        Return buff.ToString
    End Function

End Class
