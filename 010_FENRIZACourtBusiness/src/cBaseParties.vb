Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Utilities
Imports Microsoft.VisualBasic


<Serializable()> _
<FENRIZATableInfo("tblParty", "Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cParty", CollectionClassName:="cParties", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cParty objects for tblParty Table - Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.")> _
Partial Public MustInherit Class cBaseParties
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cParty)


''' <summary>
''' Holds a per-instance cGlobal only when the caller supplied one other than
''' CourtDataLayer.GlobalsShared. Nothing here means the shared instance is used.
''' </summary>
Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' When no separate cGlobal was supplied, or after Dispose has cleared it, this falls back
    ''' to CourtDataLayer.GlobalsShared.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
        MyBase.New(pDB)
' Passing the shared cGlobal has the same effect as passing Nothing. The field stays
' Nothing and GlobalClass falls back to CourtDataLayer.GlobalsShared, so this instance
' keeps no extra reference to the shared object.
If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
End If
' pDB has already gone to the base constructor. _DB_ is overwritten here only for a
' database that is neither Nothing nor the shared one, so passing the shared database
' or Nothing leaves whatever the base constructor set.
If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
_DB_ = pDB
End If
        ' Init runs last so that it sees _GlobalClass and _DB_ already assigned.
        Init()
    End Sub
    ''' <summary>
    ''' No cGlobal is supplied here, so GlobalClass always falls back to
    ''' CourtDataLayer.GlobalsShared. The database is whatever the base parameterless
    ''' constructor sets.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Init()
    End Sub

''' <summary>
''' Load a collection based on the _dta_index_tblParty_17_621661708__K3_1_2_4_5_6_7_8_9_10_11_12_13_14_15_16_17_18_19_20_21_22_23_24_25_26_27_28_29_30_31_32_33_ index on the PrimaryPartyType column
''' </summary>
<IndexInfoItem("_dta_index_tblParty_17_621661708__K3_1_2_4_5_6_7_8_9_10_11_12_13_14_15_16_17_18_19_20_21_22_23_24_25_26_27_28_29_30_31_32_33_", "", False, False, False, "tblParty", "PrimaryPartyType")> _
<Description("Load a collection based on the _dta_index_tblParty_17_621661708__K3_1_2_4_5_6_7_8_9_10_11_12_13_14_15_16_17_18_19_20_21_22_23_24_25_26_27_28_29_30_31_32_33_ index on the PrimaryPartyType column")> _
<Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByPrimaryPartyType(ByVal pPrimaryPartyType As String) As Integer
Dim cmd As System.Data.Common.DbCommand
' Only the field list and table name, both supplied by this class, are concatenated
' into the SQL, and the lookup value travels as the @PrimaryPartyType parameter. WITH
' (NOLOCK) reads without taking shared locks, so rows written by transactions not yet
' committed can be returned. Every LoadBy method below follows this same pattern, and
' each parameter name added must match its placeholder in the SQL text.
Dim sCmd As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE PrimaryPartyType = @PrimaryPartyType"
cmd = _DB.GetCommand(sCmd)
cmd.Parameters.Add(_DB.Param("@PrimaryPartyType", pPrimaryPartyType))
' Whatever Load returns is passed back unchanged as this method's result.
Dim retval As Integer = Load(cmd)
' The command is disposed only after Load has finished with it; moving this above Load
' would give Load a disposed command.
cmd.dispose()   
Return retval
End Function

''' <summary>
''' Load a collection based on the _dta_index_tblParty_17_621661708__K42_1_2_3_4_5_6_7_8_9_10_11_12_13_14_15_16_17_18_19_20_21_22_23_24_25_26_27_28_29_30_31_32_ index on the UserLogin column
''' </summary>
<IndexInfoItem("_dta_index_tblParty_17_621661708__K42_1_2_3_4_5_6_7_8_9_10_11_12_13_14_15_16_17_18_19_20_21_22_23_24_25_26_27_28_29_30_31_32_", "", False, False, False, "tblParty", "UserLogin")> _
<Description("Load a collection based on the _dta_index_tblParty_17_621661708__K42_1_2_3_4_5_6_7_8_9_10_11_12_13_14_15_16_17_18_19_20_21_22_23_24_25_26_27_28_29_30_31_32_ index on the UserLogin column")> _
<Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByUserLogin(ByVal pUserLogin As String) As Integer
Dim cmd As System.Data.Common.DbCommand
Dim sCmd As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE UserLogin = @UserLogin"
cmd = _DB.GetCommand(sCmd)
cmd.Parameters.Add(_DB.Param("@UserLogin", pUserLogin))
Dim retval As Integer = Load(cmd)
cmd.dispose()   
Return retval
End Function

''' <summary>
''' Load a collection based on the _dta_index_tblParty_17_621661708__K56_K1_2_3_4_5_6_7_8_9_10_11_12_13_14_15_16_17_18_19_20_21_22_23_24_25_26_27_28_29_30_31_32_ index on the ICPEmail,PartyID columns
''' </summary>
<IndexInfoItem("_dta_index_tblParty_17_621661708__K56_K1_2_3_4_5_6_7_8_9_10_11_12_13_14_15_16_17_18_19_20_21_22_23_24_25_26_27_28_29_30_31_32_", "", False, False, False, "tblParty", "ICPEmail,PartyID")> _
<Description("Load a collection based on the _dta_index_tblParty_17_621661708__K56_K1_2_3_4_5_6_7_8_9_10_11_12_13_14_15_16_17_18_19_20_21_22_23_24_25_26_27_28_29_30_31_32_ index on the ICPEmail,PartyID columns")> _
<Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByICPEmailPartyID(ByVal pICPEmail As Boolean, ByVal pPartyID As Integer) As Integer
Dim cmd As System.Data.Common.DbCommand
' ICPEmail is bound as a Boolean. The given PartyID is loaded only when its ICPEmail
' flag equals pICPEmail; with the other flag value nothing is loaded.
Dim sCmd As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE ICPEmail = @ICPEmail AND PartyID = @PartyID"
cmd = _DB.GetCommand(sCmd)
cmd.Parameters.Add(_DB.Param("@ICPEmail", pICPEmail))
cmd.Parameters.Add(_DB.Param("@PartyID", pPartyID))
Dim retval As Integer = Load(cmd)
cmd.dispose()   
Return retval
End Function

''' <summary>
''' Load a collection based on the _dta_index_tblParty_23_2129494715__K1_K10_32 index on the PartyID,DOB columns
''' </summary>
<IndexInfoItem("_dta_index_tblParty_23_2129494715__K1_K10_32", "", False, False, False, "tblParty", "PartyID,DOB")> _
<Description("Load a collection based on the _dta_index_tblParty_23_2129494715__K1_K10_32 index on the PartyID,DOB columns")> _
<Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByPartyIDDOB(ByVal pPartyID As Integer, ByVal pDOB As System.DateTime) As Integer
Dim cmd As System.Data.Common.DbCommand
' DOB is compared by exact equality, so a pDOB that carries a time of day matches only
' rows stored with that same time.
Dim sCmd As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE PartyID = @PartyID AND DOB = @DOB"
cmd = _DB.GetCommand(sCmd)
cmd.Parameters.Add(_DB.Param("@PartyID", pPartyID))
cmd.Parameters.Add(_DB.Param("@DOB", pDOB))
Dim retval As Integer = Load(cmd)
cmd.dispose()   
Return retval
End Function

''' <summary>
''' Load a collection based on the IX_tblParty_Active_PartyID index on the Active,PartyID columns
''' </summary>
<IndexInfoItem("IX_tblParty_Active_PartyID", "", False, False, False, "tblParty", "Active,PartyID")> _
<Description("Load a collection based on the IX_tblParty_Active_PartyID index on the Active,PartyID columns")> _
<Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByActivePartyID(ByVal pActive As Boolean, ByVal pPartyID As Integer) As Integer
Dim cmd As System.Data.Common.DbCommand
' Active is part of the filter, so a party whose Active flag differs from pActive is
' not loaded even though its PartyID matches.
Dim sCmd As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE Active = @Active AND PartyID = @PartyID"
cmd = _DB.GetCommand(sCmd)
cmd.Parameters.Add(_DB.Param("@Active", pActive))
cmd.Parameters.Add(_DB.Param("@PartyID", pPartyID))
Dim retval As Integer = Load(cmd)
cmd.dispose()   
Return retval
End Function

''' <summary>
''' Load a collection based on the IX_tblParty_BarNumber index on the BarNumber column
''' </summary>
<IndexInfoItem("IX_tblParty_BarNumber", "", False, False, False, "tblParty", "BarNumber")> _
<Description("Load a collection based on the IX_tblParty_BarNumber index on the BarNumber column")> _
<Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByBarNumber(ByVal pBarNumber As String) As Integer
Dim cmd As System.Data.Common.DbCommand
Dim sCmd As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE BarNumber = @BarNumber"
cmd = _DB.GetCommand(sCmd)
cmd.Parameters.Add(_DB.Param("@BarNumber", pBarNumber))
Dim retval As Integer = Load(cmd)
cmd.dispose()   
Return retval
End Function

''' <summary>
''' Load a collection based on the IX_tblParty_DOB index on the DOB column
''' </summary>
<IndexInfoItem("IX_tblParty_DOB", "", False, False, False, "tblParty", "DOB")> _
<Description("Load a collection based on the IX_tblParty_DOB index on the DOB column")> _
<Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByDOB(ByVal pDOB As System.DateTime) As Integer
Dim cmd As System.Data.Common.DbCommand
' Every party sharing this DOB is loaded, not just one. The comparison is exact, so
' any time-of-day part of pDOB must match the stored value.
Dim sCmd As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE DOB = @DOB"
cmd = _DB.GetCommand(sCmd)
cmd.Parameters.Add(_DB.Param("@DOB", pDOB))
Dim retval As Integer = Load(cmd)
cmd.dispose()   
Return retval
End Function

''' <summary>
''' Load a collection based on the IX_tblParty_DriversLicenseNumber index on the DriversLicenseNumber column
''' </summary>
<IndexInfoItem("IX_tblParty_DriversLicenseNumber", "", False, False, False, "tblParty", "DriversLicenseNumber")> _
<Description("Load a collection based on the IX_tblParty_DriversLicenseNumber index on the DriversLicenseNumber column")> _
<Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByDriversLicenseNumber(ByVal pDriversLicenseNumber As String) As Integer
Dim cmd As System.Data.Common.DbCommand
Dim sCmd As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE DriversLicenseNumber = @DriversLicenseNumber"
cmd = _DB.GetCommand(sCmd)
cmd.Parameters.Add(_DB.Param("@DriversLicenseNumber", pDriversLicenseNumber))
Dim retval As Integer = Load(cmd)
cmd.dispose()   
Return retval
End Function

''' <summary>
''' Load a collection based on the IX_tblParty_EmailAdddress index on the EMailAddress column
''' </summary>
<IndexInfoItem("IX_tblParty_EmailAdddress", "", False, False, False, "tblParty", "EMailAddress")> _
<Description("Load a collection based on the IX_tblParty_EmailAdddress index on the EMailAddress column")> _
<Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByEMailAddress(ByVal pEMailAddress As String) As Integer
Dim cmd As System.Data.Common.DbCommand
Dim sCmd As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE EMailAddress = @EMailAddress"
cmd = _DB.GetCommand(sCmd)
cmd.Parameters.Add(_DB.Param("@EMailAddress", pEMailAddress))
Dim retval As Integer = Load(cmd)
cmd.dispose()   
Return retval
End Function

''' <summary>
''' Load a collection based on the IX_tblParty_FamilyCode index on the FamilyCode column
''' </summary>
<IndexInfoItem("IX_tblParty_FamilyCode", "", False, False, False, "tblParty", "FamilyCode")> _
<Description("Load a collection based on the IX_tblParty_FamilyCode index on the FamilyCode column")> _
<Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByFamilyCode(ByVal pFamilyCode As String) As Integer
Dim cmd As System.Data.Common.DbCommand
Dim sCmd As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE FamilyCode = @FamilyCode"
cmd = _DB.GetCommand(sCmd)
cmd.Parameters.Add(_DB.Param("@FamilyCode", pFamilyCode))
Dim retval As Integer = Load(cmd)
cmd.dispose()   
Return retval
End Function

''' <summary>
''' Load a collection based on the IX_tblParty_PartyCode index on the PartyCode column
''' </summary>
<IndexInfoItem("IX_tblParty_PartyCode", "", False, False, False, "tblParty", "PartyCode")> _
<Description("Load a collection based on the IX_tblParty_PartyCode index on the PartyCode column")> _
<Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByPartyCode(ByVal pPartyCode As String) As Integer
Dim cmd As System.Data.Common.DbCommand
Dim sCmd As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE PartyCode = @PartyCode"
cmd = _DB.GetCommand(sCmd)
cmd.Parameters.Add(_DB.Param("@PartyCode", pPartyCode))
Dim retval As Integer = Load(cmd)
cmd.dispose()   
Return retval
End Function

''' <summary>
''' Load a collection based on the IX_tblParty_PartyID_DOB index on the PartyID column
''' </summary>
<IndexInfoItem("IX_tblParty_PartyID_DOB", "", False, False, False, "tblParty", "PartyID")> _
<Description("Load a collection based on the IX_tblParty_PartyID_DOB index on the PartyID column")> _
<Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByPartyID(ByVal pPartyID As Integer) As Integer
Dim cmd As System.Data.Common.DbCommand
Dim sCmd As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE PartyID = @PartyID"
cmd = _DB.GetCommand(sCmd)
cmd.Parameters.Add(_DB.Param("@PartyID", pPartyID))
Dim retval As Integer = Load(cmd)
cmd.dispose()   
Return retval
End Function

''' <summary>
''' Load a collection based on the IX_tblParty_PrimaryPartyType_PartyID_DivisionID_Active index on the PrimaryPartyType,PartyID,DivisionID,Active columns
''' </summary>
<IndexInfoItem("IX_tblParty_PrimaryPartyType_PartyID_DivisionID_Active", "", False, False, False, "tblParty", "PrimaryPartyType,PartyID,DivisionID,Active")> _
<Description("Load a collection based on the IX_tblParty_PrimaryPartyType_PartyID_DivisionID_Active index on the PrimaryPartyType,PartyID,DivisionID,Active columns")> _
<Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByPrimaryPartyTypePartyIDDivisionIDActive(ByVal pPrimaryPartyType As String, ByVal pPartyID As Integer, ByVal pDivisionID As Integer, ByVal pActive As Boolean) As Integer
Dim cmd As System.Data.Common.DbCommand
' All four conditions must hold. A PartyID stored under another type, division or
' Active value loads nothing.
Dim sCmd As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE PrimaryPartyType = @PrimaryPartyType AND PartyID = @PartyID AND DivisionID = @DivisionID AND Active = @Active"
cmd = _DB.GetCommand(sCmd)
cmd.Parameters.Add(_DB.Param("@PrimaryPartyType", pPrimaryPartyType))
cmd.Parameters.Add(_DB.Param("@PartyID", pPartyID))
cmd.Parameters.Add(_DB.Param("@DivisionID", pDivisionID))
cmd.Parameters.Add(_DB.Param("@Active", pActive))
Dim retval As Integer = Load(cmd)
cmd.dispose()   
Return retval
End Function

''' <summary>
''' Load a collection based on the IX_tblParty_SSN index on the SSN column
''' </summary>
<IndexInfoItem("IX_tblParty_SSN", "", False, False, False, "tblParty", "SSN")> _
<Description("Load a collection based on the IX_tblParty_SSN index on the SSN column")> _
<Category("IndexBasedLoadBy")> _
Public Overridable Function LoadBySSN(ByVal pSSN As String) As Integer
Dim cmd As System.Data.Common.DbCommand
Dim sCmd As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE SSN = @SSN"
cmd = _DB.GetCommand(sCmd)
cmd.Parameters.Add(_DB.Param("@SSN", pSSN))
Dim retval As Integer = Load(cmd)
cmd.dispose()   
Return retval
End Function

''' <summary>
''' Load a collection based on the IX_tblParty_UserLogin_PartyID index on the UserLogin,PartyID columns
''' </summary>
<IndexInfoItem("IX_tblParty_UserLogin_PartyID", "", False, False, False, "tblParty", "UserLogin,PartyID")> _
<Description("Load a collection based on the IX_tblParty_UserLogin_PartyID index on the UserLogin,PartyID columns")> _
<Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByUserLoginPartyID(ByVal pUserLogin As String, ByVal pPartyID As Integer) As Integer
Dim cmd As System.Data.Common.DbCommand
Dim sCmd As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE UserLogin = @UserLogin AND PartyID = @PartyID"
cmd = _DB.GetCommand(sCmd)
cmd.Parameters.Add(_DB.Param("@UserLogin", pUserLogin))
cmd.Parameters.Add(_DB.Param("@PartyID", pPartyID))
Dim retval As Integer = Load(cmd)
cmd.dispose()   
Return retval
End Function

''' <summary>
''' Load a collection based on the IX_tblParty_UserRoleID index on the UserRoleID column
''' </summary>
<IndexInfoItem("IX_tblParty_UserRoleID", "", False, False, False, "tblParty", "UserRoleID")> _
<Description("Load a collection based on the IX_tblParty_UserRoleID index on the UserRoleID column")> _
<Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByUserRoleID(ByVal pUserRoleID As Integer) As Integer
Dim cmd As System.Data.Common.DbCommand
Dim sCmd As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE UserRoleID = @UserRoleID"
cmd = _DB.GetCommand(sCmd)
cmd.Parameters.Add(_DB.Param("@UserRoleID", pUserRoleID))
Dim retval As Integer = Load(cmd)
cmd.dispose()   
Return retval
End Function

''' <summary>
''' Load a collection based on the IX_tblParty_UserRoleID_PartyID index on the UserRoleID,PartyID columns
''' </summary>
<IndexInfoItem("IX_tblParty_UserRoleID_PartyID", "", False, False, False, "tblParty", "UserRoleID,PartyID")> _
<Description("Load a collection based on the IX_tblParty_UserRoleID_PartyID index on the UserRoleID,PartyID columns")> _
<Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByUserRoleIDPartyID(ByVal pUserRoleID As Integer, ByVal pPartyID As Integer) As Integer
Dim cmd As System.Data.Common.DbCommand
Dim sCmd As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE UserRoleID = @UserRoleID AND PartyID = @PartyID"
cmd = _DB.GetCommand(sCmd)
cmd.Parameters.Add(_DB.Param("@UserRoleID", pUserRoleID))
cmd.Parameters.Add(_DB.Param("@PartyID", pPartyID))
Dim retval As Integer = Load(cmd)
cmd.dispose()   
Return retval
End Function

''' <summary>
''' Load a collection based on the IX_tblParty_Web_PrimaryPartyType_UserActive index on the PrimaryPartyType,UserActive,PartyID columns
''' </summary>
<IndexInfoItem("IX_tblParty_Web_PrimaryPartyType_UserActive", "", False, False, False, "tblParty", "PrimaryPartyType,UserActive,PartyID")> _
<Description("Load a collection based on the IX_tblParty_Web_PrimaryPartyType_UserActive index on the PrimaryPartyType,UserActive,PartyID columns")> _
<Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByPrimaryPartyTypeUserActivePartyID(ByVal pPrimaryPartyType As String, ByVal pUserActive As Boolean, ByVal pPartyID As Integer) As Integer
Dim cmd As System.Data.Common.DbCommand
Dim sCmd As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE PrimaryPartyType = @PrimaryPartyType AND UserActive = @UserActive AND PartyID = @PartyID"
cmd = _DB.GetCommand(sCmd)
cmd.Parameters.Add(_DB.Param("@PrimaryPartyType", pPrimaryPartyType))
cmd.Parameters.Add(_DB.Param("@UserActive", pUserActive))
cmd.Parameters.Add(_DB.Param("@PartyID", pPartyID))
Dim retval As Integer = Load(cmd)
cmd.dispose()   
Return retval
End Function

''' <summary>
''' Load a collection based on the IX_tblParty_Web_UserAutoLogin index on the UserActive,UserAutoLoginCode columns
''' </summary>
<IndexInfoItem("IX_tblParty_Web_UserAutoLogin", "", False, False, False, "tblParty", "UserActive,UserAutoLoginCode")> _
<Description("Load a collection based on the IX_tblParty_Web_UserAutoLogin index on the UserActive,UserAutoLoginCode columns")> _
<Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByUserActiveUserAutoLoginCode(ByVal pUserActive As Boolean, ByVal pUserAutoLoginCode As String) As Integer
Dim cmd As System.Data.Common.DbCommand
' UserActive is part of the filter, so a code held by an inactive login is found only
' when pUserActive is False.
Dim sCmd As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE UserActive = @UserActive AND UserAutoLoginCode = @UserAutoLoginCode"
cmd = _DB.GetCommand(sCmd)
cmd.Parameters.Add(_DB.Param("@UserActive", pUserActive))
cmd.Parameters.Add(_DB.Param("@UserAutoLoginCode", pUserAutoLoginCode))
Dim retval As Integer = Load(cmd)
cmd.dispose()   
Return retval
End Function

''' <summary>
''' Load a collection based on the IX_tblParty_Web_UserLogin index on the UserLogin,UserActive columns
''' </summary>
<IndexInfoItem("IX_tblParty_Web_UserLogin", "", False, False, False, "tblParty", "UserLogin,UserActive")> _
<Description("Load a collection based on the IX_tblParty_Web_UserLogin index on the UserLogin,UserActive columns")> _
<Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByUserLoginUserActive(ByVal pUserLogin As String, ByVal pUserActive As Boolean) As Integer
Dim cmd As System.Data.Common.DbCommand
' The login is matched together with its UserActive flag. Asking for active logins
' never returns an inactive login with the same name.
Dim sCmd As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE UserLogin = @UserLogin AND UserActive = @UserActive"
cmd = _DB.GetCommand(sCmd)
cmd.Parameters.Add(_DB.Param("@UserLogin", pUserLogin))
cmd.Parameters.Add(_DB.Param("@UserActive", pUserActive))
Dim retval As Integer = Load(cmd)
cmd.dispose()   
Return retval
End Function

''' <summary>
''' Load a collection based on the IX_tblParty_Web_UserLogin1 index on the UserActive,UserLogin,PartyID columns
''' </summary>
<IndexInfoItem("IX_tblParty_Web_UserLogin1", "", False, False, False, "tblParty", "UserActive,UserLogin,PartyID")> _
<Description("Load a collection based on the IX_tblParty_Web_UserLogin1 index on the UserActive,UserLogin,PartyID columns")> _
<Category("IndexBasedLoadBy")> _
Public Overridable Function LoadByUserActiveUserLoginPartyID(ByVal pUserActive As Boolean, ByVal pUserLogin As String, ByVal pPartyID As Integer) As Integer
Dim cmd As System.Data.Common.DbCommand
Dim sCmd As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE UserActive = @UserActive AND UserLogin = @UserLogin AND PartyID = @PartyID"
cmd = _DB.GetCommand(sCmd)
cmd.Parameters.Add(_DB.Param("@UserActive", pUserActive))
cmd.Parameters.Add(_DB.Param("@UserLogin", pUserLogin))
cmd.Parameters.Add(_DB.Param("@PartyID", pPartyID))
Dim retval As Integer = Load(cmd)
cmd.dispose()   
Return retval
End Function

''' <summary>
''' Get an object in this collection based on the _dta_index_tblParty_17_621661708__K3_1_2_4_5_6_7_8_9_10_11_12_13_14_15_16_17_18_19_20_21_22_23_24_25_26_27_28_29_30_31_32_33_ index on the PrimaryPartyType column
''' </summary>
<Description("Get an object in this collection based on the _dta_index_tblParty_17_621661708__K3_1_2_4_5_6_7_8_9_10_11_12_13_14_15_16_17_18_19_20_21_22_23_24_25_26_27_28_29_30_31_32_33_ index on the PrimaryPartyType column")> _
<Category("IndexBasedGetBy")> _
Public Overridable Function GetByPrimaryPartyType(ByVal pPrimaryPartyType As String) As cParty
' The GetBy methods search only parties already held in this collection and never
' query the database, so the collection must be filled first, for example by the
' matching LoadBy. They return the first match in collection order, or Nothing when
' none matches. PrimaryPartyType is shared by many parties, so all but the first of
' that type are ignored.
Return Me.Where(Function(x) x.PrimaryPartyType = pPrimaryPartyType).FirstOrDefault
End Function

''' <summary>
''' Get an object in this collection based on the _dta_index_tblParty_17_621661708__K42_1_2_3_4_5_6_7_8_9_10_11_12_13_14_15_16_17_18_19_20_21_22_23_24_25_26_27_28_29_30_31_32_ index on the UserLogin column
''' </summary>
<Description("Get an object in this collection based on the _dta_index_tblParty_17_621661708__K42_1_2_3_4_5_6_7_8_9_10_11_12_13_14_15_16_17_18_19_20_21_22_23_24_25_26_27_28_29_30_31_32_ index on the UserLogin column")> _
<Category("IndexBasedGetBy")> _
Public Overridable Function GetByUserLogin(ByVal pUserLogin As String) As cParty
' In Visual Basic, = on strings treats Nothing and an empty string as equal, so
' passing Nothing matches a party whose UserLogin is empty. Case sensitivity follows
' the project's Option Compare setting. The same rules hold for every string
' comparison in these GetBy methods.
Return Me.Where(Function(x) x.UserLogin = pUserLogin).FirstOrDefault
End Function

''' <summary>
''' Get an object in this collection based on the _dta_index_tblParty_17_621661708__K56_K1_2_3_4_5_6_7_8_9_10_11_12_13_14_15_16_17_18_19_20_21_22_23_24_25_26_27_28_29_30_31_32_ index on the ICPEmail,PartyID columns
''' </summary>
<Description("Get an object in this collection based on the _dta_index_tblParty_17_621661708__K56_K1_2_3_4_5_6_7_8_9_10_11_12_13_14_15_16_17_18_19_20_21_22_23_24_25_26_27_28_29_30_31_32_ index on the ICPEmail,PartyID columns")> _
<Category("IndexBasedGetBy")> _
Public Overridable Function GetByICPEmailPartyID(ByVal pICPEmail As Boolean, ByVal pPartyID As Integer) As cParty
Return Me.Where(Function(x) x.ICPEmail = pICPEmail AndAlso x.PartyID = pPartyID).FirstOrDefault
End Function

''' <summary>
''' Get an object in this collection based on the _dta_index_tblParty_23_2129494715__K1_K10_32 index on the PartyID,DOB columns
''' </summary>
<Description("Get an object in this collection based on the _dta_index_tblParty_23_2129494715__K1_K10_32 index on the PartyID,DOB columns")> _
<Category("IndexBasedGetBy")> _
Public Overridable Function GetByPartyIDDOB(ByVal pPartyID As Integer, ByVal pDOB As System.DateTime) As cParty
' DateTime equality is exact, including the time part. A date-only pDOB does not match
' a loaded value that carries a time.
Return Me.Where(Function(x) x.PartyID = pPartyID AndAlso x.DOB = pDOB).FirstOrDefault
End Function

''' <summary>
''' Get an object in this collection based on the IX_tblParty_Active_PartyID index on the Active,PartyID columns
''' </summary>
<Description("Get an object in this collection based on the IX_tblParty_Active_PartyID index on the Active,PartyID columns")> _
<Category("IndexBasedGetBy")> _
Public Overridable Function GetByActivePartyID(ByVal pActive As Boolean, ByVal pPartyID As Integer) As cParty
Return Me.Where(Function(x) x.Active = pActive AndAlso x.PartyID = pPartyID).FirstOrDefault
End Function

''' <summary>
''' Get an object in this collection based on the IX_tblParty_BarNumber index on the BarNumber column
''' </summary>
<Description("Get an object in this collection based on the IX_tblParty_BarNumber index on the BarNumber column")> _
<Category("IndexBasedGetBy")> _
Public Overridable Function GetByBarNumber(ByVal pBarNumber As String) As cParty
Return Me.Where(Function(x) x.BarNumber = pBarNumber).FirstOrDefault
End Function

''' <summary>
''' Get an object in this collection based on the IX_tblParty_DOB index on the DOB column
''' </summary>
<Description("Get an object in this collection based on the IX_tblParty_DOB index on the DOB column")> _
<Category("IndexBasedGetBy")> _
Public Overridable Function GetByDOB(ByVal pDOB As System.DateTime) As cParty
' Many parties can share a DOB; only the first one in collection order is returned,
' and the match is exact to the time part.
Return Me.Where(Function(x) x.DOB = pDOB).FirstOrDefault
End Function

''' <summary>
''' Get an object in this collection based on the IX_tblParty_DriversLicenseNumber index on the DriversLicenseNumber column
''' </summary>
<Description("Get an object in this collection based on the IX_tblParty_DriversLicenseNumber index on the DriversLicenseNumber column")> _
<Category("IndexBasedGetBy")> _
Public Overridable Function GetByDriversLicenseNumber(ByVal pDriversLicenseNumber As String) As cParty
Return Me.Where(Function(x) x.DriversLicenseNumber = pDriversLicenseNumber).FirstOrDefault
End Function

''' <summary>
''' Get an object in this collection based on the IX_tblParty_EmailAdddress index on the EMailAddress column
''' </summary>
<Description("Get an object in this collection based on the IX_tblParty_EmailAdddress index on the EMailAddress column")> _
<Category("IndexBasedGetBy")> _
Public Overridable Function GetByEMailAddress(ByVal pEMailAddress As String) As cParty
Return Me.Where(Function(x) x.EMailAddress = pEMailAddress).FirstOrDefault
End Function

''' <summary>
''' Get an object in this collection based on the IX_tblParty_FamilyCode index on the FamilyCode column
''' </summary>
<Description("Get an object in this collection based on the IX_tblParty_FamilyCode index on the FamilyCode column")> _
<Category("IndexBasedGetBy")> _
Public Overridable Function GetByFamilyCode(ByVal pFamilyCode As String) As cParty
' Several parties can share a FamilyCode; only the first in collection order is
' returned.
Return Me.Where(Function(x) x.FamilyCode = pFamilyCode).FirstOrDefault
End Function

''' <summary>
''' Get an object in this collection based on the IX_tblParty_PartyCode index on the PartyCode column
''' </summary>
<Description("Get an object in this collection based on the IX_tblParty_PartyCode index on the PartyCode column")> _
<Category("IndexBasedGetBy")> _
Public Overridable Function GetByPartyCode(ByVal pPartyCode As String) As cParty
Return Me.Where(Function(x) x.PartyCode = pPartyCode).FirstOrDefault
End Function

''' <summary>
''' Get an object in this collection based on the IX_tblParty_PartyID_DOB index on the PartyID column
''' </summary>
<Description("Get an object in this collection based on the IX_tblParty_PartyID_DOB index on the PartyID column")> _
<Category("IndexBasedGetBy")> _
Public Overridable Function GetByPartyID(ByVal pPartyID As Integer) As cParty
' If the same PartyID appears more than once in the collection, the earliest entry is
' returned.
Return Me.Where(Function(x) x.PartyID = pPartyID).FirstOrDefault
End Function

''' <summary>
''' Get an object in this collection based on the IX_tblParty_PrimaryPartyType_PartyID_DivisionID_Active index on the PrimaryPartyType,PartyID,DivisionID,Active columns
''' </summary>
<Description("Get an object in this collection based on the IX_tblParty_PrimaryPartyType_PartyID_DivisionID_Active index on the PrimaryPartyType,PartyID,DivisionID,Active columns")> _
<Category("IndexBasedGetBy")> _
Public Overridable Function GetByPrimaryPartyTypePartyIDDivisionIDActive(ByVal pPrimaryPartyType As String, ByVal pPartyID As Integer, ByVal pDivisionID As Integer, ByVal pActive As Boolean) As cParty
Return Me.Where(Function(x) x.PrimaryPartyType = pPrimaryPartyType AndAlso x.PartyID = pPartyID AndAlso x.DivisionID = pDivisionID AndAlso x.Active = pActive).FirstOrDefault
End Function

''' <summary>
''' Get an object in this collection based on the IX_tblParty_SSN index on the SSN column
''' </summary>
<Description("Get an object in this collection based on the IX_tblParty_SSN index on the SSN column")> _
<Category("IndexBasedGetBy")> _
Public Overridable Function GetBySSN(ByVal pSSN As String) As cParty
Return Me.Where(Function(x) x.SSN = pSSN).FirstOrDefault
End Function

''' <summary>
''' Get an object in this collection based on the IX_tblParty_UserLogin_PartyID index on the UserLogin,PartyID columns
''' </summary>
<Description("Get an object in this collection based on the IX_tblParty_UserLogin_PartyID index on the UserLogin,PartyID columns")> _
<Category("IndexBasedGetBy")> _
Public Overridable Function GetByUserLoginPartyID(ByVal pUserLogin As String, ByVal pPartyID As Integer) As cParty
Return Me.Where(Function(x) x.UserLogin = pUserLogin AndAlso x.PartyID = pPartyID).FirstOrDefault
End Function

''' <summary>
''' Get an object in this collection based on the IX_tblParty_UserRoleID index on the UserRoleID column
''' </summary>
<Description("Get an object in this collection based on the IX_tblParty_UserRoleID index on the UserRoleID column")> _
<Category("IndexBasedGetBy")> _
Public Overridable Function GetByUserRoleID(ByVal pUserRoleID As Integer) As cParty
' A role is usually held by many parties; only the first in collection order is
' returned.
Return Me.Where(Function(x) x.UserRoleID = pUserRoleID).FirstOrDefault
End Function

''' <summary>
''' Get an object in this collection based on the IX_tblParty_UserRoleID_PartyID index on the UserRoleID,PartyID columns
''' </summary>
<Description("Get an object in this collection based on the IX_tblParty_UserRoleID_PartyID index on the UserRoleID,PartyID columns")> _
<Category("IndexBasedGetBy")> _
Public Overridable Function GetByUserRoleIDPartyID(ByVal pUserRoleID As Integer, ByVal pPartyID As Integer) As cParty
Return Me.Where(Function(x) x.UserRoleID = pUserRoleID AndAlso x.PartyID = pPartyID).FirstOrDefault
End Function

''' <summary>
''' Get an object in this collection based on the IX_tblParty_Web_PrimaryPartyType_UserActive index on the PrimaryPartyType,UserActive,PartyID columns
''' </summary>
<Description("Get an object in this collection based on the IX_tblParty_Web_PrimaryPartyType_UserActive index on the PrimaryPartyType,UserActive,PartyID columns")> _
<Category("IndexBasedGetBy")> _
Public Overridable Function GetByPrimaryPartyTypeUserActivePartyID(ByVal pPrimaryPartyType As String, ByVal pUserActive As Boolean, ByVal pPartyID As Integer) As cParty
Return Me.Where(Function(x) x.PrimaryPartyType = pPrimaryPartyType AndAlso x.UserActive = pUserActive AndAlso x.PartyID = pPartyID).FirstOrDefault
End Function

''' <summary>
''' Get an object in this collection based on the IX_tblParty_Web_UserAutoLogin index on the UserActive,UserAutoLoginCode columns
''' </summary>
<Description("Get an object in this collection based on the IX_tblParty_Web_UserAutoLogin index on the UserActive,UserAutoLoginCode columns")> _
<Category("IndexBasedGetBy")> _
Public Overridable Function GetByUserActiveUserAutoLoginCode(ByVal pUserActive As Boolean, ByVal pUserAutoLoginCode As String) As cParty
' Both the flag and the code must match. A code held by an inactive login is not
' returned when pUserActive is True.
Return Me.Where(Function(x) x.UserActive = pUserActive AndAlso x.UserAutoLoginCode = pUserAutoLoginCode).FirstOrDefault
End Function

''' <summary>
''' Get an object in this collection based on the IX_tblParty_Web_UserLogin index on the UserLogin,UserActive columns
''' </summary>
<Description("Get an object in this collection based on the IX_tblParty_Web_UserLogin index on the UserLogin,UserActive columns")> _
<Category("IndexBasedGetBy")> _
Public Overridable Function GetByUserLoginUserActive(ByVal pUserLogin As String, ByVal pUserActive As Boolean) As cParty
' Both the login and its UserActive flag must match. A login loaded with the other
' flag value yields Nothing.
Return Me.Where(Function(x) x.UserLogin = pUserLogin AndAlso x.UserActive = pUserActive).FirstOrDefault
End Function

''' <summary>
''' Get an object in this collection based on the IX_tblParty_Web_UserLogin1 index on the UserActive,UserLogin,PartyID columns
''' </summary>
<Description("Get an object in this collection based on the IX_tblParty_Web_UserLogin1 index on the UserActive,UserLogin,PartyID columns")> _
<Category("IndexBasedGetBy")> _
Public Overridable Function GetByUserActiveUserLoginPartyID(ByVal pUserActive As Boolean, ByVal pUserLogin As String, ByVal pPartyID As Integer) As cParty
Return Me.Where(Function(x) x.UserActive = pUserActive AndAlso x.UserLogin = pUserLogin AndAlso x.PartyID = pPartyID).FirstOrDefault
End Function


    ''' <summary>
    ''' The base class is disposed before the field is cleared. From then on GlobalClass falls
    ''' back to CourtDataLayer.GlobalsShared instead of a per-instance cGlobal.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
' Only the reference is dropped; the cGlobal itself is not disposed here, since it was
' handed in by the caller.
_GlobalClass = Nothing
    End Sub

End Class
