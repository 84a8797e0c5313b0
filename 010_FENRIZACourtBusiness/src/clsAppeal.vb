Imports CalroVik

''' <summary>
''' (tblAppeal table has no MS_Description Extended Property) - Collection of cAppeal objects for tblAppeal Table
''' </summary>
<System.ComponentModel.Description("(tblAppeal table has no MS_Description Extended Property) - Collection of cAppeal objects for tblAppeal Table")> _
Public Class cAppeals
	Inherits cBaseAppeals
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub
<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub
End Class
''' <summary>
''' (tblAppeal table has no MS_Description Extended Property) - Individual Row Class for the tblAppeal Table
''' </summary>
<System.ComponentModel.Description("(tblAppeal table has no MS_Description Extended Property) - Individual Row Class for the tblAppeal Table")> _
Public Class cAppeal
	Inherits cBaseAppeal
	Private _TheRecord As cRecord = Nothing
	Private _appealTypeLookup As cLookup = Nothing
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Cached after the first successful match. While AppealType is empty or no lookup matches,
	''' this stays Nothing and the query runs again on every read.
	''' </summary>
	Public ReadOnly Property AppealTypeLookup As cLookup
		Get
			If _appealTypeLookup Is Nothing Then
				If AppealType.Length > 0 Then
					' Matches on both the "AppealType" group and an exact description. If several
					' lookups match, the first one wins.
					_appealTypeLookup = (From x In GlobalClass.Lookups Where x.LookupGroup = "AppealType" And x.Description = AppealType).FirstOrDefault
				End If
			End If
			Return _appealTypeLookup
		End Get
	End Property

	''' <summary>
	''' Takes the judge from the case flagged PrimaryCase only. It does not promote a case the way
	''' PrimaryAppealCase does, so with no flagged case, or no matching judge, PresidingJudge keeps
	''' its current value.
	''' </summary>
	Private Sub SetJudge()
		If AppealCases.Count > 0 Then
			Dim cvtcase = (From x In AppealCases Where x.PrimaryCase = True).FirstOrDefault
			If cvtcase IsNot Nothing Then
				Dim caseobj As cCase
				caseobj = Nothing
				Try
					caseobj = GlobalClass.OpenGlobalCase(cvtcase.CaseID)
					If (caseobj IsNot Nothing) Then
						Dim judge = (From x In GlobalClass.PartyJudges Where x.PartyID = caseobj.JudgeID).FirstOrDefault
						If judge IsNot Nothing Then
							TheRecord.PresidingJudge = judge.ProperName
						End If
					End If
				Finally
					If caseobj IsNot Nothing Then
						GlobalClass.CloseGlobalCase(caseobj, False)
					End If
				End Try
			End If
		End If
	End Sub
''' <summary>
''' Writes compact XML with no declaration and no indentation. CheckCharacters is off, so characters
''' that are invalid in XML are written out instead of raising an error.
''' </summary>
Private Function SerializeResponse(ByVal response As Object, ByVal type As Type) As String
		Dim ret As String = String.Empty
		Dim serializer As System.Xml.Serialization.XmlSerializer = Nothing
		Dim settings As System.Xml.XmlWriterSettings = Nothing
		Using sw = New IO.StringWriter()
			serializer = New System.Xml.Serialization.XmlSerializer(type)
			settings = New System.Xml.XmlWriterSettings()
			settings.CheckCharacters = False
			settings.OmitXmlDeclaration = True
			settings.Encoding = New System.Text.UTF8Encoding(False)
			settings.Indent = False
			Using xtw = Xml.XmlWriter.Create(sw, settings)
				serializer.Serialize(xtw, response)
				' The stored text never contains a single apostrophe. Each one becomes "~~||~~",
				' so anything that reads RecordXML directly sees that token.
				ret = sw.ToString().Replace("'", "~~||~~")
			End Using
		End Using
		Return ret
	End Function

	''' <summary>
	''' DTDs are prohibited and no resolver is set, so documents that declare a DTD or reference
	''' external entities are rejected. Any failure, including malformed XML or a root that is not a
	''' cRecord, is raised as an InvalidOperationException that wraps the original error.
	''' </summary>
	Private Function DeserializeResponse(ByVal xml As String) As cRecord
		Dim serializer As System.Xml.Serialization.XmlSerializer = Nothing
		Dim result As cRecord = Nothing

		Try
			serializer = New System.Xml.Serialization.XmlSerializer(GetType(cRecord))
			Using sw As New System.IO.StringReader(xml)
				Dim readerSettings As New System.Xml.XmlReaderSettings()
				readerSettings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
				readerSettings.XmlResolver = Nothing
				Using xr = System.Xml.XmlReader.Create(sw, readerSettings)
					result = TryCast(serializer.Deserialize(xr), cRecord)
				End Using
			End Using
			If result IsNot Nothing Then
				' Runs on every record read back from RecordXML, which SerializeResponse stored
				' with apostrophes replaced.
				result.InsertApostrophes()
			End If
		Catch ex As Exception
			Throw New InvalidOperationException("The stored record text could not be read as a cRecord.", ex)
		End Try
		Return result
	End Function
	''' <summary>
	''' Built lazily. It is parsed from RecordXML when that is non-empty; otherwise a new record is
	''' seeded from the settings. Records that already exist keep their stored options.
	''' </summary>
	Public ReadOnly Property TheRecord As cRecord
		Get
			If (_TheRecord Is Nothing) Then
				If (Me.RecordXML.Length > 0) Then
					_TheRecord = Me.DeserializeResponse(Me.RecordXML)
				Else
					_TheRecord = New cRecord
					_TheRecord.PDFA = GlobalClass.Settings.StoreDocumentsAsPdfA
					' Seeded from AppealsMergeVolumes, the same setting used for MergeVolumes
					' below.
					_TheRecord.IncludeProgressDocket = GlobalClass.Settings.AppealsMergeVolumes
					_TheRecord.UseArabicNumbersForVolumes = GlobalClass.Settings.UseArabicNumbersForVolumes
					_TheRecord.CoverPageInsteadOfVolumeIndex = GlobalClass.Settings.CoverPageInsteadOfVolumeIndex
					_TheRecord.AppealVolumeSize = GlobalClass.Settings.AppealVolumeSize
					_TheRecord.CreateSeparateFilePerVolume = GlobalClass.Settings.CreateSeparateFilePerVolume
				End If
				' Applied on every load, so a stored record's MergeVolumes always follows the
				' current setting.
				_TheRecord.MergeVolumes = GlobalClass.Settings.AppealsMergeVolumes
				' Must come after _TheRecord is assigned. SetJudge reads TheRecord, and the
				' non-Nothing cache returns the same object instead of rebuilding it.
				SetJudge()
			End If
			Return _TheRecord
		End Get
	End Property

	''' <summary>
	''' Discards the cached record without saving it. The next read re-parses RecordXML and sets the
	''' judge again, so unsaved edits are lost.
	''' </summary>
	Public Sub ClearRecord()
		_TheRecord = Nothing
	End Sub

	''' <summary>
	''' Does nothing if TheRecord was never read. Invalid characters are stripped before
	''' serializing, then the cases, parties and appeal row are all saved.
	''' </summary>
	Public Sub SaveRecord()
		If (_TheRecord IsNot Nothing) Then
			_TheRecord.RemoveInvalidChars()
			Me.RecordXML = Me.SerializeResponse(_TheRecord, GetType(cRecord))
			Me.Save()
		End If
	End Sub

	''' <summary>
	''' Children are deleted before the appeal row itself. The loops count down so that indices stay
	''' valid if an item's Delete removes it from its collection.
	''' </summary>
	Public Overrides Sub Delete(Optional ByVal bSave As Boolean = False)
		Dim i As Integer
		'delete all appeal cases
		For i = AppealCases.Count - 1 To 0 Step -1
			AppealCases.Items(i).Delete(bSave)
		Next
		'delete all appeal partys
		For i = AppealPartys.Count - 1 To 0 Step -1
			AppealPartys.Items(i).Delete(bSave)
		Next
		'delete yourself
		MyBase.Delete(bSave)
	End Sub

	''' <summary>
	''' Children are saved before the appeal row. The return value is the sum of all three counts:
	''' for example, 2 cases + 1 party + 1 appeal row = 4.
	''' </summary>
	Public Overrides Function Save() As Integer
		Dim iSaveCount As Integer = 0

		'save all appeal cases
		iSaveCount += AppealCases.Save
		'save all appeal partys
		iSaveCount += AppealPartys.Save
		'save yourself
		iSaveCount += MyBase.Save
		Return iSaveCount
	End Function

End Class
''' <summary>
''' (tblAppealCase table has no MS_Description Extended Property) - Collection of cAppealCase objects for tblAppealCase Table
''' </summary>
<System.ComponentModel.Description("(tblAppealCase table has no MS_Description Extended Property) - Collection of cAppealCase objects for tblAppealCase Table")> _
Public Class cAppealCases
	Inherits cBaseAppealCases
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
		MyBase.New(pDB, pGlobal)
  End Sub
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Public Sub New()
    MyBase.New()
  End Sub
   ''' <summary>
   ''' Returns the first case flagged PrimaryCase. If none is flagged, this getter flags the first
   ''' item and saves the whole collection as a side effect. Returns Nothing when the collection is
   ''' empty.
   ''' </summary>
   Public ReadOnly Property PrimaryAppealCase As cAppealCase
     Get
       For Each cCase As cAppealCase In Me
         If cCase.PrimaryCase Then Return cCase
       Next

       If Count() > 0 Then
         Me.Items(0).PrimaryCase = True
         Me.Save()
         Return Me.Items(0)
       Else
         Return Nothing
       End If

     End Get
   End Property

   Public Function ContainsCaseID(ByVal pCaseId As Integer) As Boolean
     For i = 0 To Count() - 1
       If Items(i).CaseID = pCaseId Then Return True
     Next
     Return False
   End Function

End Class
''' <summary>
''' (tblAppealCase table has no MS_Description Extended Property) - Individual Row Class for the tblAppealCase Table
''' </summary>
<System.ComponentModel.Description("(tblAppealCase table has no MS_Description Extended Property) - Individual Row Class for the tblAppealCase Table")> _
Public Class cAppealCase
	Inherits cBaseAppealCase
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
		MyBase.New(pDB, pGlobal)
  End Sub
  <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Public Sub New()
    MyBase.New()
  End Sub
End Class
''' <summary>
''' (tblAppealParty table has no MS_Description Extended Property) - Collection of cAppealParty objects for tblAppealParty Table
''' </summary>
<System.ComponentModel.Description("(tblAppealParty table has no MS_Description Extended Property) - Collection of cAppealParty objects for tblAppealParty Table")> _
Public Class cAppealPartys
	Inherits cBaseAppealPartys
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		MyBase.New()
	End Sub

  ''' <summary>
  ''' Checks to see if the list contains a particlar partyid /party type combination
  ''' </summary>
  ''' <param name="pPartyID">ID of the party to check</param>
  ''' <param name="penumPartyType">type of party to check</param>
  ''' <returns>Boolean, true if id/type exists</returns>
  ''' <remarks></remarks>
	Public Function ContainsParty(pPartyID As Integer, ByVal penumPartyType As cAppealParty.enumAppealPartyType) As Boolean
		' A match needs both the ID and the type, because the same party can appear once per role.
		For i As Integer = 0 To Me.Count - 1
			If Me.Items(i).PartyID = pPartyID AndAlso Me.Items(i).ePartyType = penumPartyType Then
				Return True
			End If
		Next
		Return False
	End Function


  ''' <summary>
  ''' Finds the cAppealParty instance by PartyID
  ''' </summary>
  ''' <param name="pPartyID">Int PartyID to search for</param>
  ''' <returns>cAppealParty corresponding to the PartyID or Nothing if not in list</returns>
  ''' <remarks></remarks>
	Public Function GetByPartyIDPartyType(pPartyID As Integer, ByVal penumPartyType As cAppealParty.enumAppealPartyType) As cAppealParty
		' Returns the first entry matching both ID and type, or Nothing.
		For i As Integer = 0 To Me.Count - 1
			If Me.Items(i).PartyID = pPartyID AndAlso Me.Items(i).ePartyType = penumPartyType Then
				Return Me.Items(i)
			End If
		Next
		Return Nothing
	End Function

End Class
''' <summary>
''' (tblAppealParty table has no MS_Description Extended Property) - Individual Row Class for the tblAppealParty Table
''' </summary>
<System.ComponentModel.Description("(tblAppealParty table has no MS_Description Extended Property) - Individual Row Class for the tblAppealParty Table")> _
Public Class cAppealParty
	Inherits cBaseAppealParty
	Private _Party As cParty = Nothing

	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
		MyBase.New(pDB, pGlobal)
  End Sub
  <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Public Sub New()
    MyBase.New()
  End Sub

	''' <summary>
	''' Stored in PartyType by member name, not by number. Renaming a member breaks rows that
	''' already exist; reordering members does not.
	''' </summary>
	Public Enum enumAppealPartyType
		Appellant
		Appellee
		AppellantAttorney
		AppelleeAttorney
	End Enum

	''' <summary>
	''' AppealPartyType Property, uses String Value in table, enumerator for use in code
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks>casts the String String Value to the enumerator and vice versa</remarks>
	Public Property ePartyType As enumAppealPartyType
		Get
			' The parse is case-sensitive and throws ArgumentException when PartyType is empty or
			' is not one of the member names.
			Return [Enum].Parse(GetType(enumAppealPartyType), MyBase.PartyType)
		End Get
		Set(value As enumAppealPartyType)
			MyBase.PartyType = [Enum].GetName(GetType(enumAppealPartyType), value)
		End Set
	End Property

	''' <summary>
	''' AppealParty's Party Object (cParty)
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks>Loads the cParty object if PartyID is not 0</remarks>
	Public ReadOnly Property Party As cParty
		Get
			If _Party Is Nothing Then		   'if the _Party object has not been loaded yet
				' A PartyID of zero or less leaves Party as Nothing, and the check is repeated on
				' each read.
				If PartyID > 0 Then		   'if the PartyID is not zero
					_Party = New cParty(_DB_, GlobalClass)		   'create a new party
					_Party.Load(PartyID)		   'load the party from its ID
				End If
			End If
			Return _Party
		End Get
	End Property

	''' <summary>
	''' Tells the object to reload the party object from the database if it is needed
	''' </summary>
	''' <remarks>Only resets the party loaded into memory</remarks>
	Public Sub ResetParty()
		' The next read of Party loads it again from the database.
		If _Party IsNot Nothing Then			   'if there is a party loaded
			_Party.Dispose()		   'release all memory
			_Party = Nothing		   'reset the party object
		End If
	End Sub
End Class
''' <summary>
''' Holds information about the record entries in an appeal record. - Collection of cAppealRecordEntry objects for tblAppealRecordEntry Table
''' </summary>
<System.ComponentModel.Description("Holds information about the record entries in an appeal record. - Collection of cAppealRecordEntry objects for tblAppealRecordEntry Table")> _
Public Class cAppealRecordEntries
	Inherits cBaseAppealRecordEntries
  Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As FENRIZA.Court.Business.cGlobal)
    MyBase.New(pDB, pGlobal)
  End Sub
  <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
  Public Sub New()
    MyBase.New()
  End Sub
End Class
