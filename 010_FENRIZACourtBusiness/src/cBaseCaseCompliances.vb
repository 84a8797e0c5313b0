Option Compare Text

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cCaseCompliance objects for tblCaseCompliance Table - Keeps track of compliance information for various sentencing terms, between Case Fees and Charges/Sentencing.
''' </summary>
'''<remarks>
'''</remarks>
<Serializable()> _
<SharedRemoting.Attributes.FENRIZATableInfo("tblCaseCompliance", "Keeps track of compliance information for various sentencing terms, between Case Fees and Charges/Sentencing.", SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Table, SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseCompliance", CollectionClassName:="cCaseCompliances", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<ComponentModel.Description("Collection of cCaseCompliance objects for tblCaseCompliance Table - Keeps track of compliance information for various sentencing terms, between Case Fees and Charges/Sentencing.")> _
Public MustInherit Class cBaseCaseCompliances
	Inherits FENRIZABaseClassCollection(Of cCaseCompliance)

	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' Return Global Class that was set when this collection was created, else return the shared Global
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' The private instance wins whenever one was set; otherwise every read goes to
			' GlobalsShared, so a collection built without its own global tracks whatever the
			' shared one is at the time of the call.
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property

	' this will get populated only when filtering by the GetBy (PK usually) to support Single-Item LoadBy...
	Protected _FKP_Case As cCase = Nothing

	''' <summary>
	''' Instantiate a new Collection of cCaseCompliances objects
	''' </summary>
	''' <param name="pDB">A FENRIZADataBase instance used to instantiate this collection.  This instance will be used for all Database access and inherited by all child objects</param>
	''' <param name="pGlobal">A cGlobal instance used to instantiate this collection.  It must be the same instance that the passed-in FENRIZADataBase uses (or Nothing), otherwise an infinate loop generating a StackOverflow WILL occur if the SHARED Global Instance is NOT used (Shared only tracks Single Instance)</param>
	''' <remarks></remarks>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)

		MyBase.New(pDB)

		' pGlobal is kept only when it is a distinct instance; passing Nothing or GlobalsShared
		' leaves _GlobalClass empty, so GlobalClass keeps following the shared instance rather
		' than a copy of the reference taken now.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
		' If we are passed the DataBaseShared, then we will simple ignore it here, so we will
		' automatically check it later if necessary.
		' This allows the default behavior to create new collections based on the new PTGDB's default to work
		' If we're a lower collection, this will be ignored since the default _DB will already be set.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

		' Init runs after _GlobalClass and _DB_ are assigned, so anything it does already sees the
		' caller's database and global.
		Init()

	End Sub

	''' <summary>
	''' You MUST set the _DB property prior to trying to de-reference it, else it will throw an error
	''' </summary>
	''' <remarks></remarks>
	Public Sub New()

		'DEFAULTS AUTOMATICLY TO GLOBAL _DB

		Init()

	End Sub

	''' <summary>
	''' Load a collection based on the IX_tblCaseCompliance_CaseID index on the CaseID column
	''' </summary>
	''' <remarks>
	''' </remarks>
	<IndexInfoItem("IX_tblCaseCompliance_CaseID", "", False, False, False, "tblCaseCompliance", "CaseID")> _
	<ComponentModel.Description("Load a collection based on the IX_tblCaseCompliance_CaseID index on the CaseID column")> _
	<ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseID( _
		ByVal pCaseID As Int32 _
	) As Int32

		' WITH (NOLOCK) lets SQL Server return rows from uncommitted transactions, so a load can
		' see values that are later rolled back. Only the column list and table name are
		' concatenated; the key value always travels as a parameter.
		Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"

		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sql)

		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))

		Dim ret As Int32

		' The result of Load is returned unchanged to the caller.
		ret = Load(cmd)

		' The command is released only after Load has finished reading from it.
		cmd.Dispose() : cmd = Nothing

		Return ret

	End Function

	''' <summary>
	''' Load a collection based on the IX_tblCaseCompliance_ComplianceType index on the ComplianceType column
	''' </summary>
	''' <remarks>
	''' </remarks>
	<IndexInfoItem("IX_tblCaseCompliance_ComplianceType", "", False, False, False, "tblCaseCompliance", "ComplianceType")> _
	<ComponentModel.Description("Load a collection based on the IX_tblCaseCompliance_ComplianceType index on the ComplianceType column")> _
	<ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByComplianceType( _
		ByVal pComplianceType As String _
	) As Int32

		Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE ComplianceType = @ComplianceType"

		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sql)

		cmd.Parameters.Add(_DB.Param("@ComplianceType", pComplianceType))

		Dim ret As Int32

		ret = Load(cmd)

		cmd.Dispose() : cmd = Nothing

		Return ret

	End Function

	''' <summary>
	''' Load a collection based on the IX_tblCaseCompliance_TCATSD6Action_CaseID index on the TCATSD6Action,CaseID columns
	''' </summary>
	''' <remarks>
	''' </remarks>
	<IndexInfoItem("IX_tblCaseCompliance_TCATSD6Action_CaseID", "", False, False, False, "tblCaseCompliance", "TCATSD6Action,CaseID")> _
	<ComponentModel.Description("Load a collection based on the IX_tblCaseCompliance_TCATSD6Action_CaseID index on the TCATSD6Action,CaseID columns")> _
	<ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByTCATSD6ActionCaseID( _
		ByVal pTCATSD6Action As Int32, _
		ByVal pCaseID As Int32 _
	) As Int32

		' Each parameter is added by name, matching the @ names in the WHERE clause; both values
		' are required to narrow the rows.
		Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE TCATSD6Action = @TCATSD6Action AND CaseID = @CaseID"

		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sql)

		cmd.Parameters.Add(_DB.Param("@TCATSD6Action", pTCATSD6Action))
		cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))

		Dim ret As Int32

		ret = Load(cmd)

		cmd.Dispose() : cmd = Nothing

		Return ret

	End Function

	''' <summary>
	''' Load a collection based on the IX_tblCompliance_CaseChargeID index on the CaseChargeID column
	''' </summary>
	''' <remarks>
	''' </remarks>
	<IndexInfoItem("IX_tblCompliance_CaseChargeID", "", False, False, False, "tblCaseCompliance", "CaseChargeID")> _
	<ComponentModel.Description("Load a collection based on the IX_tblCompliance_CaseChargeID index on the CaseChargeID column")> _
	<ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseChargeID( _
		ByVal pCaseChargeID As Int32 _
	) As Int32

		Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseChargeID = @CaseChargeID"

		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sql)

		cmd.Parameters.Add(_DB.Param("@CaseChargeID", pCaseChargeID))

		Dim ret As Int32

		ret = Load(cmd)

		cmd.Dispose() : cmd = Nothing

		Return ret

	End Function

	''' <summary>
	''' Load a collection based on the IX_tblCompliance_CaseFeeID index on the CaseFeeID column
	''' </summary>
	''' <remarks>
	''' </remarks>
	<IndexInfoItem("IX_tblCompliance_CaseFeeID", "", False, False, False, "tblCaseCompliance", "CaseFeeID")> _
	<ComponentModel.Description("Load a collection based on the IX_tblCompliance_CaseFeeID index on the CaseFeeID column")> _
	<ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseFeeID( _
		ByVal pCaseFeeID As Int32 _
	) As Int32

		Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseFeeID = @CaseFeeID"

		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sql)

		cmd.Parameters.Add(_DB.Param("@CaseFeeID", pCaseFeeID))

		Dim ret As Int32

		ret = Load(cmd)

		cmd.Dispose() : cmd = Nothing

		Return ret

	End Function

	''' <summary>
	''' Load a collection based on the IX_tblCompliance_RequiredBy index on the RequiredBy column
	''' </summary>
	''' <remarks>
	''' </remarks>
	<IndexInfoItem("IX_tblCompliance_RequiredBy", "", False, False, False, "tblCaseCompliance", "RequiredBy")> _
	<ComponentModel.Description("Load a collection based on the IX_tblCompliance_RequiredBy index on the RequiredBy column")> _
	<ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByRequiredBy( _
		ByVal pRequiredBy As DateTime _
	) As Int32

		' This is an exact match on the full date and time, so a RequiredBy of 3:00 PM does not
		' match a value passed as midnight of the same day.
		Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE RequiredBy = @RequiredBy"

		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sql)

		cmd.Parameters.Add(_DB.Param("@RequiredBy", pRequiredBy))

		Dim ret As Int32

		ret = Load(cmd)

		cmd.Dispose() : cmd = Nothing

		Return ret

	End Function

	''' <summary>
	''' Load a collection based on the PK_tblCompliance index on the CaseComplianceID column (PRIMARY KEY)
	''' </summary>
	''' <remarks>
	''' </remarks>
	<IndexInfoItem("PK_tblCompliance", "", True, True, True, "tblCaseCompliance", "CaseComplianceID")> _
	<ComponentModel.Description("Load a collection based on the PK_tblCompliance index on the CaseComplianceID column (PRIMARY KEY)")> _
	<ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseComplianceID( _
		ByVal pCaseComplianceID As Int32 _
	) As Int32

		' This filters on the primary key, so the command returns at most one row.
		Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseComplianceID = @CaseComplianceID"

		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sql)

		cmd.Parameters.Add(_DB.Param("@CaseComplianceID", pCaseComplianceID))

		Dim ret As Int32

		ret = Load(cmd)

		cmd.Dispose() : cmd = Nothing

		Return ret

	End Function

	''' <summary>
	''' Get an object in this collection based on the IX_tblCaseCompliance_CaseID index on the CaseID column
	''' </summary>
	''' <remarks></remarks>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCaseCompliance_CaseID index on the CaseID column")> _
	<ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseID( _
		ByVal pCaseID As Int32 _
	) As cCaseCompliance

		' Several loaded items can share a CaseID; this returns the first in collection order, or
		' Nothing when none match or the collection is empty.
		Return (From it In Me Where it.CaseID = pCaseID).FirstOrDefault

	End Function

	''' <summary>
	''' Get an object in this collection based on the IX_tblCaseCompliance_ComplianceType index on the ComplianceType column
	''' </summary>
	''' <remarks></remarks>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCaseCompliance_ComplianceType index on the ComplianceType column")> _
	<ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByComplianceType( _
		ByVal pComplianceType As String _
	) As cCaseCompliance

		' Option Compare Text makes this = a case-insensitive text comparison, so "abc" matches
		' "ABC" here even if the database column compares differently in LoadByComplianceType.
		Return (From it In Me Where it.ComplianceType = pComplianceType).FirstOrDefault

	End Function

	''' <summary>
	''' Get an object in this collection based on the IX_tblCaseCompliance_TCATSD6Action_CaseID index on the TCATSD6Action,CaseID columns
	''' </summary>
	''' <remarks></remarks>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCaseCompliance_TCATSD6Action_CaseID index on the TCATSD6Action,CaseID columns")> _
	<ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByTCATSD6ActionCaseID( _
		ByVal pTCATSD6Action As Int32, _
		ByVal pCaseID As Int32 _
	) As cCaseCompliance

		' Both columns must match; an item with the right CaseID but a different TCATSD6Action is
		' skipped.
		Return (From it In Me Where it.TCATSD6Action = pTCATSD6Action AndAlso it.CaseID = pCaseID).FirstOrDefault

	End Function

	''' <summary>
	''' Get an object in this collection based on the IX_tblCompliance_CaseChargeID index on the CaseChargeID column
	''' </summary>
	''' <remarks></remarks>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCompliance_CaseChargeID index on the CaseChargeID column")> _
	<ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseChargeID( _
		ByVal pCaseChargeID As Int32 _
	) As cCaseCompliance

		Return (From it In Me Where it.CaseChargeID = pCaseChargeID).FirstOrDefault

	End Function

	''' <summary>
	''' Get an object in this collection based on the IX_tblCompliance_CaseFeeID index on the CaseFeeID column
	''' </summary>
	''' <remarks></remarks>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCompliance_CaseFeeID index on the CaseFeeID column")> _
	<ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseFeeID( _
		ByVal pCaseFeeID As Int32 _
	) As cCaseCompliance

		Return (From it In Me Where it.CaseFeeID = pCaseFeeID).FirstOrDefault

	End Function

	''' <summary>
	''' Get an object in this collection based on the IX_tblCompliance_RequiredBy index on the RequiredBy column
	''' </summary>
	''' <remarks></remarks>
	<ComponentModel.Description("Get an object in this collection based on the IX_tblCompliance_RequiredBy index on the RequiredBy column")> _
	<ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByRequiredBy( _
		ByVal pRequiredBy As DateTime _
	) As cCaseCompliance

		' DateTime equality compares ticks only and ignores Kind, so a local and a UTC value with
		' the same ticks count as equal.
		Return (From it In Me Where it.RequiredBy = pRequiredBy).FirstOrDefault

	End Function

	''' <summary>
	''' Get an object in this collection based on the PK_tblCompliance index on the CaseComplianceID column (PRIMARY KEY)
	''' </summary>
	''' <remarks></remarks>
	<ComponentModel.Description("Get an object in this collection based on the PK_tblCompliance index on the CaseComplianceID column (PRIMARY KEY)")> _
	<ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseComplianceID( _
		ByVal pCaseComplianceID As Int32 _
	) As cCaseCompliance

		' Because CaseComplianceID is the primary key, at most one loaded item should match;
		' Nothing means it is not in memory, not that it is absent from the table.
		Return (From it In Me Where it.CaseComplianceID = pCaseComplianceID).FirstOrDefault

	End Function

	''' <summary>
	''' Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
	''' </summary>
	<ForeignKeyTable("tblCaseCompliance", "CaseID", "tblCaseCompliance", "CaseID", ParentLink:=True, CascadeSave:=True)> _
	<ComponentModel.Bindable(False)> _
	<ComponentModel.ListBindable(False)> _
	<ComponentModel.Browsable(False)> _
	<ComponentModel.Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentCase() As cCase
		Get
			' Holds only what a caller assigned; it stays Nothing for a collection that was not
			' loaded as a child.
			Return _FKP_Case
		End Get
		Set(ByVal val As cCase)
			_FKP_Case = val
		End Set
	End Property

	''' <summary>
	''' Cleanly release the resource held by this instance
	''' Clean up memory usage, speeds up GC.
	''' Clean up loops, as this may be parent of child, depending on how you look at it.
	''' Child holds reference to parent and parent holds collection of children
	''' Also clean up clutter to speed things along.
	''' </summary>
	''' <param name="disposing"></param>
	''' <remarks></remarks>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' Base cleanup runs first, then the parent and global references are cleared so the
		' child-to-parent link no longer keeps the parent case alive.
		MyBase.Dispose(disposing)

		_FKP_Case = Nothing

		' After this, GlobalClass falls back to GlobalsShared.
		_GlobalClass = Nothing

	End Sub

End Class
