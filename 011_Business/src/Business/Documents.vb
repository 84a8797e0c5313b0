Imports System.IO
Imports System.Text
Imports FENRIZA.Court.Business
Imports FENRIZA.Shared.ImageManipulation
Imports ElvaRo

Namespace Business
Public NotInheritable Class Documents
	Private Sub New()
	End Sub

	
	''' <summary>
	''' The login happens only for a positive party id. The third argument is True when the party's
	''' UserGUID is nonzero.
	''' </summary>
	Private Shared Sub LoginERecordUser(ByRef g As cGlobal)
		If g.Settings.ERecordServicePartyID > 0 Then
			'--Now login the user under that party in case it is different
			Using p As New cParty(g.Database, g)
				p.Load(g.Settings.ERecordServicePartyID)
				If p IsNot Nothing Then
					g.DataLayer.LoginUser(p.UserLogin, p.UserPassword, p.UserGUID <> 0, False, True)
				End If
			End Using
		End If
	End Sub

	''' <summary>
	''' Updates the Docket Text (related field to image) and the image(s) for the passed in document ID
	''' </summary>
	''' <param name="e">The eRecord object</param>
	''' <param name="files">The array of eRecord File object that should represent the images for the document</param>
	Public Shared Sub UpdateImagesAndDocket(ByVal e As Common.eRecord, ByVal files() As eRecord.Main.File)
		Dim appendText As String = ""
		Using g As New cGlobal
			'--Load information from the DB
			g.DataLayer = New CourtDataLayer(True, My.Settings.DBConnection)
			g.Load(My.Settings.SettingGroup)
			g.Settings.Load(My.Settings.SettingGroup)

			Dim caseDocketId As Integer

			LoginERecordUser(g)

			appendText = g.Settings.ERecordAppendDocketText
			caseDocketId = 0

			'--Next, save the images and docket ID
			Using docs As New cDocuments(g.Database, g)
				docs.LoadByeRecordID(e.eRecordID)
				' The sort puts the first page of the first document at Items(0). Its
				' SourceTableID is taken as the case docket to update.
				docs.Sort("DocumentSequence ASC, PageSequence ASC")
				If docs IsNot Nothing AndAlso docs.Count > 0 Then

					Dim firstDoc As cDocument = docs.Items(0)
					caseDocketId = firstDoc.SourceTableID

					If g.Settings.StoreDocumentsAsPdfA AndAlso firstDoc.eDocumentExtension = eImageType.pdf Then
						SaveAsPDFA(files, docs, firstDoc)
					Else
						For i As Integer = 0 To docs.Count - 1
							Dim doc As cDocument = docs.Items(i)
							Dim pages As New List(Of Byte())

							' With a single file, every document draws from that file's frames.
							' Otherwise document i uses files(i), so files must have at least as
							' many entries as docs.
							If files.Length = 1 Then
								pages = files(0).GetFramesAsPages()
							Else
								pages = files(i).GetFramesAsPages()
							End If
							' The current image is copied to .bak before being overwritten.
							' Testing runs skip this.
							If Not My.Settings.Testing Then BackupImage2(doc)

							Dim index As Integer = 0
							' A document takes frame i when the file has that many frames,
							' otherwise frame 0. For example, one file with 3 frames gives doc 0,
							' 1 and 2 frames 0, 1 and 2. Three single-frame files give each doc
							' frame 0 of its own file.
							If pages.Count > i Then index = i
							SaveImageForDocument(doc, pages(index))
						Next
					End If
				End If
			End Using
			' This runs even when no documents were found. caseDocketId is then 0 and the update
			' does nothing.
			UpdateCaseDocketFields(g, caseDocketId, GetAppendTextForDocketUpdate(e, appendText))
		End Using
	End Sub

	''' <summary>
	''' SaveAsPDFA handles the process of taking the eRecord.Main.File object and saving it as an actual
	''' document.  Note that the first doc in the collection is basically "converted", unlike the BO process
	''' which overwrites the first doc with this information; the eRecord process just adds it to the end.
	''' </summary>
	''' <param name="files">The array of eRecord.Main.File objects to save</param>
	''' <param name="docs">The collection of cDocument objects that exist in the system <strong>prior</strong>
	''' to adding the new document</param>
	''' <param name="firstDoc">The first cDocument of the collection</param>
	Private Shared Sub SaveAsPDFA(ByVal files() As eRecord.Main.File, ByVal docs As cDocuments, ByVal firstDoc As cDocument)
		' Allow OCR only if TIFF
		If My.Settings.OCRTif AndAlso files.All(Function(f) String.IsNullOrWhiteSpace(f.FileType) OrElse f.FileType.Equals("TIF", StringComparison.CurrentCultureIgnoreCase)) Then
			Dim bytes() As Byte = FENRIZA.Shared.ImageManipulation.OCR.OCRTiffs(files.Select(Function(f) f.File()).ToList, True, Nothing)
			firstDoc.OCRed = True

			' We save as new so we don't worry about saveImage creating a .bak file on the original
			Using ms As New MemoryStream(bytes)
				docs.PerformAction({ms}, eDocActionMode.NewDocument, 0, "pdf", 0, False)
			End Using
		Else
			firstDoc.OCRed = False

			' Need to make sure all files are added
			For i As Integer = 0 To files.Length - 1
				Dim action As eDocActionMode = eDocActionMode.NewDocument
				If i > 0 Then action = eDocActionMode.Append

				Using ms As New MemoryStream(files(i).File())
					' We tell it NOT to save as OCR'd, otherwise it sees that doc 1 is OCR'd.
					docs.PerformAction({ms}, action, 0, "pdf", 0, True)
				End Using
			Next
		End If

		' Doesn't matter if OCR'd or not, need to re-number first doc and
		' backup any .tif file that may be sitting on the place.
		For i As Integer = 0 To docs.Count - 1
			Dim tifDoc As cDocument = docs.Items(i)
			If Not My.Settings.Testing Then BackupImage2(tifDoc)

			If i > 0 AndAlso tifDoc.SourceTableID > 0 Then
				tifDoc.SourceTableID *= -1
				tifDoc.Save()
			End If
		Next
	End Sub

	''' <summary>
	''' Retrieves the appended string for the docket update based on the eRecord or a system-wide setting that overrides it.
	''' </summary>
	''' <param name="e">The eRecord object</param>
	''' <param name="text">The text string to parse</param>
	''' <returns>An object that represents the final string to put at the end of the docket update</returns>
	Private Shared Function GetAppendTextForDocketUpdate(ByVal e As Common.eRecord, ByVal text As String) As Object
		' A null or empty setting selects the classic text. Any other value is parsed as a
		' template against the eRecord.
		If String.IsNullOrEmpty(text) Then
			Return GetAppendTextForDocketUpdateClassic(e)
		Else
			Return GetAppendTextForDocketUpdateCustom(e, text)
		End If
	End Function

	''' <summary>
	''' Parses a string value to insert into the docket text based on the values defined in the setting for 
	''' docket text beneath the list of charaters.
	''' </summary>
	''' <param name="e">The eRecord object</param>
	''' <param name="text">The text object that is parsed for bracket values.</param>
	''' <returns>An object that is the final parsed string for the purposes of this Business Object.</returns>
	Private Shared Function GetAppendTextForDocketUpdateCustom(ByVal e As Common.eRecord, ByVal text As String) As Object
		Dim output As String = String.Empty
		' This opens its own connection and login, separate from the caller's. If the eRecord does
		' not load, an empty string is returned.
		Using g As New cGlobal
			'--Load information from the DB
			g.DataLayer = New CourtDataLayer(True, My.Settings.DBConnection)
			g.Load(My.Settings.SettingGroup)
			g.Settings.Load(My.Settings.SettingGroup)

			LoginERecordUser(g)

			'--Finally, use the parser to put the key values into the final string
			Using er As New ceRecord(g.Database, g)
				er.Load(e.eRecordID)
				If er IsNot Nothing Then
					'--Logic retrieved from the court Business Object's routine DB.App_AddActivityLogEntry
					Using p As New FENRIZAParser(False, False)
						p.OwnerObject = er
						p.Text = text
						output = p.Run(False, True)
					End Using
				End If
			End Using
		End Using
		Return output
	End Function

	''' <summary>
	''' Builds the classic "default" string to put at the end of a docket update
	''' </summary>
	''' <param name="e">The eRecord object to use in the string</param>
	''' <returns>An object that represents the final string to put at the end of the docket update</returns>
	Private Shared Function GetAppendTextForDocketUpdateClassic(ByVal e As Common.eRecord) As Object
		' Each empty part is dropped together with its dot. For example, "OR", "123", "45" and
		' clerk number "7788" give "Recorded (OR.123.45. / 7788)". With no book type the result is
		' "Recorded (123.45. / 7788)".
		Dim bookType As String = If(Not String.IsNullOrEmpty(e.BookType), String.Format("{0}.", e.BookType), String.Empty)
		Dim bookNumber As String = If(Not String.IsNullOrEmpty(e.BookNumber), String.Format("{0}.", e.BookNumber), String.Empty)
		Dim pageNumber As String = If(Not String.IsNullOrEmpty(e.PageNumber), String.Format("{0}.", e.PageNumber), String.Empty)
		Return String.Format("Recorded ({0}{1}{2} / {3})", bookType, bookNumber, pageNumber, e.ClerkNumber)
	End Function

	''' <summary>
	''' Updates Docket Image, Docket Text and Source Table integrity in case docket record.
	''' </summary>
	''' <param name="caseDocketId">int representing docket entry ID to update</param>
	Private Shared Sub UpdateCaseDocketFields(ByVal g As cGlobal, ByVal caseDocketId As Integer, ByVal appendText As String)
		If caseDocketId > 0 Then
			'--Create and load case docket object
			Using cd As New cCaseDocket(g.Database, g)
				cd.Load(caseDocketId)
				If cd IsNot Nothing Then
					'--Need to update the docket record with the appended text the BO used
					cd.DocketText = String.Format("{0} - {1}", cd.DocketText, appendText)
					cd.DocketIcon = 5

					'--Save now
					cd.Save()
				End If
			End Using
		End If
	End Sub

	Private Shared Sub SaveImageForDocument(ByVal d As cDocument, ByVal bytes As Byte())
		If d IsNot Nothing AndAlso bytes IsNot Nothing Then
			Using s As New MemoryStream(bytes)
				d.SaveImage(ImageHelper.CompressTiffToStream(s, d.GlobalClass.Settings.RetainReceivedImageFormat), False, 0, True, "", True, True)
			End Using
		End If
	End Sub

	''' <summary>
	''' Create New eDocument and attach image for each eRecord image object.
	''' </summary>
	''' <param name="cd">Case Docket object</param>
	''' <param name="files">Array of eRecord.File objects</param>
	Private Shared Sub SaveNewDocketImages(ByVal cd As cCaseDocket, ByVal files() As eRecord.Main.File)
		Dim imageFiles As New List(Of Byte())
		If files IsNot Nothing Then
			' Only the frames of files(0) are used, and each frame becomes its own page of
			' document 1 with PageSequence starting at 1. When files is Nothing, no documents are
			' created.
			imageFiles = files(0).GetFramesAsPages()
		End If

		For i = 0 To imageFiles.Count - 1
			Dim d As cDocument = cd.Documents(0).CreateNew
			d.DocumentSequence = 1
			d.PageSequence = i + 1
			d.SourceTableName = cd.GetTableName
			d.SourceTableID = cd.CaseDocketID
			d.DocumentExtension = "tif"
			d.Save()
			SaveImageForDocument(d, imageFiles(i))
		Next
	End Sub

	Private Shared Function GetCurrentCaseDocketID(ByVal g As cGlobal, ByVal eRecordId As Integer) As Integer
		Dim caseDocketId As Integer = 0
		Using docs As New cDocuments(g.Database, g)
			docs.LoadByeRecordID(eRecordId)
			If docs IsNot Nothing AndAlso docs.Count() > 0 Then
				caseDocketId = docs.Items(0).SourceTableID
			End If
		End Using
		Return caseDocketId
	End Function

	Private Shared Sub UpdateCurrentCaseDocketAsRecorded(ByVal g As cGlobal, ByVal caseDocketId As Integer, ByRef oldCaseDocketText As String, ByRef caseId As Integer, ByRef redactStatus As Integer, ByRef docketCodeId As Integer)
		Using cd As New cCaseDocket(g.Database, g)
			cd.Load(caseDocketId)
			oldCaseDocketText = cd.DocketText
			redactStatus = cd.RedactStatus
			caseId = cd.CaseID
			docketCodeId = cd.DocketCodeID
			cd.DocketIcon = 5
			cd.Save()
		End Using
	End Sub

	Private Shared Sub CreateNewDocketAndSaveImages(ByVal e As Common.eRecord, ByVal g As cGlobal, ByVal caseId As Integer, ByVal docketCodeId As Integer, ByVal redactStatus As Integer, ByVal oldCaseDocketText As String, ByVal files() As eRecord.Main.File)
		Using c As New cCase(g.Database, g)
			c.Load(caseId)
			' When redaction is not required, the new entry gets status 0 whatever the old entry
			' had.
			If g.Settings.ERecordRequiresRedaction = False Then redactStatus = 0
			If c IsNot Nothing Then
				Dim appendText As String = g.Settings.ERecordAppendDocketText
				'--Create a new docket entry and and attach images to it
				Dim cd As cCaseDocket = c.CaseDockets.CreateNew
				' The entry is saved once before its fields are set. DocketDate copies CreateDate,
				' and the images take CaseDocketID, both read after a Save.
				cd.Save()
				cd.DocketCodeID = docketCodeId
				cd.DocketText = String.Format("{0} - {1}", oldCaseDocketText, GetAppendTextForDocketUpdate(e, appendText))
				cd.DocketDate = cd.CreateDate
				cd.SourceTableName = "tbleRecord"
				cd.SourceTableID = e.eRecordID
				cd.Save()
				SaveNewDocketImages(cd, files)
				cd.Save()
				'--Set the redact status of the new docket to be the old one
				cd.RedactStatus = redactStatus
				cd.Save()
				WriteCreateDocketLogEntry(cd)
			End If
		End Using
	End Sub

	Public Shared Sub CreateCaseDocket(ByVal e As Common.eRecord, ByVal files() As eRecord.Main.File)
		'--Need to create a docket entry and save images
		'--Dimension parameters for write entry at bottom.
		Using g As New cGlobal
			'--Load information from the DB
			g.DataLayer = New CourtDataLayer(True, My.Settings.DBConnection)
			g.Load(My.Settings.SettingGroup)
			g.Settings.Load(My.Settings.SettingGroup)

			LoginERecordUser(g)

			Dim caseDocketId As Integer = GetCurrentCaseDocketID(g, e.eRecordID)

			Dim oldCaseDocketText As String = String.Empty
			Dim caseId As Integer = 0
			Dim redactStatus As Integer = 0
			Dim docketCodeId As Integer = 0

			' When no document of the eRecord has a positive SourceTableID, nothing is updated or
			' created. Otherwise the old entry is marked and its text becomes the prefix of the
			' new entry.
			If caseDocketId > 0 Then
				UpdateCurrentCaseDocketAsRecorded(g, caseDocketId, oldCaseDocketText, caseId, redactStatus, docketCodeId)
				CreateNewDocketAndSaveImages(e, g, caseId, docketCodeId, redactStatus, oldCaseDocketText, files)
			End If
		End Using
	End Sub

	Private Shared Sub WriteCreateDocketLogEntry(ByVal cd As cCaseDocket)
		Dim sb As New StringBuilder
		sb.AppendLine("Created New Docket")
		sb.AppendLine("Case ID: " & cd.CaseID.ToString())
		sb.AppendLine("Case Docket ID: " & cd.CaseDocketID.ToString())
		sb.AppendLine("Case Docket Text: " & cd.DocketText)
		sb.AppendLine("Docket Code ID: " & cd.DocketCodeID.ToString())
		Logging.WriteEntry(sb.ToString())
	End Sub

	Public Shared Function UpdateImages(ByVal id As Integer, ByVal files() As eRecord.Main.File) As Common.Documents
		Dim documents As Common.Documents

		Dim dName As String = String.Empty

		Dim fType As eRecord.Main.RecordEnums.eFileType

		'--Select all the documents that pertain to this ERecordID
		Using d As New Data.Documents(My.Settings.DBConnection)
			documents = d.GetDocumentsForERecordID(id)
		End Using
		'--Now go through each document returned and save the file the same document object
		For i As Integer = 0 To documents.Count - 1
			Dim pages As New List(Of Byte())
			If files.Length = 1 Then
				pages = files(0).GetFramesAsPages()
			Else
				pages = files(i).GetFramesAsPages()
			End If
			Dim doc As Common.Document = documents.Item(i)

			If My.Settings.Testing = False Then BackupImage(doc)

			Dim index As Integer = 0
			If pages.Count > i Then index = i
			Dim file As New eRecord.Main.File(pages(index), eRecord.Main.RecordEnums.eFileType.TIFF)

			If Not ApplicationSettings.AsBoolean("Documents.StoreImagesInDB") Then
				fType = eRecord.Main.eRecordPackage.MIMEStringToFileType(file.MimeType)

				With doc
					Dim extension As String = eRecord.Main.eRecordPackage.eFileTypeToFileExtension(fType).Replace(".", "")

					.DocumentExtension = extension
					.DocumentImage = Nothing

					Dim sb As New StringBuilder
					Dim imageName As String = String.Empty
					'--Add Record File to the Document Path (Not Document Share)
					imageName = String.Format("{0}_Recorded.{1}", doc.DocumentID.ToString(), doc.DocumentExtension)
					Dim dynamicDir As DateTime = DateTime.Now() ' Get the current date
					sb.Append(dynamicDir.Year.ToString("0000"))
					sb.Append("\")
					sb.Append(dynamicDir.Month.ToString("00"))
					sb.Append("\")
					sb.Append(dynamicDir.Day.ToString("00"))
					sb.Append("\")
					sb.Append(imageName)
					.DocumentPath = sb.ToString()

					'--Set image server
					If My.Settings.Testing = True Then
						.DocumentShare = My.Settings.ImageUNC
					Else
						.DocumentShare = ApplicationSettings.AsString("Documents.ImageUNC")
					End If

					'--Since we are about to save, we update the date.
					.ModifyDate = DateTime.Now()
				End With

				dName = String.Format("{0}{1}", doc.DocumentShare, doc.DocumentPath)
				' Any file already at the target path is deleted before the new one is written.
				If System.IO.File.Exists(dName) Then
					System.IO.File.Delete(dName)
				End If
				file.ToFile(dName)
			Else
				Dim extension As String = eRecord.Main.eRecordPackage.eFileTypeToFileExtension(eRecord.Main.eRecordPackage.MIMEStringToFileType(file.EncodingType)).Replace(".", "")
				With doc
					.DocumentImage = pages(index)
					' A path that pointed at the ".bak" copy is renamed to the "_Recorded" name
					' with the new extension.
					.DocumentPath = .DocumentPath.Replace(".bak." & .DocumentExtension, "_Recorded." & extension)
					.DocumentShare = ApplicationSettings.AsString("Documents.ImageUNC")
					.ModifyDate = DateTime.Now()
					.DocumentExtension = extension
				End With
			End If
			SaveImage(doc)
		Next

		Return documents
	End Function

	Public Shared Sub SaveImages(ByVal caseDocketId As Integer, ByVal files() As eRecord.Main.File)
		Dim d As Common.Document
		Dim file As eRecord.Main.File

		Dim dName As String = String.Empty

		Dim fType As eRecord.Main.RecordEnums.eFileType

		Dim imageFiles As New List(Of Byte())
		If files IsNot Nothing Then
			imageFiles = files(0).GetFramesAsPages()
		End If

		For i As Integer = 0 To imageFiles.Count - 1
			file = New eRecord.Main.File(imageFiles(i), eRecord.Main.RecordEnums.eFileType.TIFF)

			d = New Common.Document
			If Not ApplicationSettings.AsBoolean("Documents.StoreImagesInDB") Then
				fType = eRecord.Main.eRecordPackage.MIMEStringToFileType(file.MimeType)

				With d
					.SourceTableID = caseDocketId
					.SourceTableName = "tblCaseDocket"
					.DocumentSequence = 1
					.PageSequence = i + 1
					Dim extension As String = eRecord.Main.eRecordPackage.eFileTypeToFileExtension(fType).Replace(".", "")

					.DocumentExtension = extension
					.DocumentImage = Nothing

					Dim sb As New StringBuilder
					Dim imageName As String = String.Empty
					' When DocumentID is 0, a new unique value names the file instead of the
					' id.
					If .DocumentID = 0 Then
						imageName = String.Format("{0}_Recorded.{1}", Guid.NewGuid().ToString("N"), .DocumentExtension)
					Else
						imageName = String.Format("{0}_Recorded.{1}", .DocumentID.ToString(), .DocumentExtension)
					End If
					Dim dynamicDir As DateTime = DateTime.Now() ' Get the current date
					sb.Append(dynamicDir.Year.ToString("0000"))
					sb.Append("\")
					sb.Append(dynamicDir.Month.ToString("00"))
					sb.Append("\")
					sb.Append(dynamicDir.Day.ToString("00"))
					sb.Append("\")
					sb.Append(imageName)
					.DocumentPath = sb.ToString()
					'--Set image server
					If My.Settings.Testing = True Then
						.DocumentShare = My.Settings.ImageUNC
					Else
						.DocumentShare = ApplicationSettings.AsString("Documents.ImageUNC")
					End If

					'--Since we are about to save, we update the date.
					.ModifyDate = DateTime.Now()
				End With

				dName = String.Format("{0}{1}", d.DocumentShare, d.DocumentPath)
				If System.IO.File.Exists(dName) Then
					System.IO.File.Delete(dName)
				End If
				file.ToFile(dName)
			Else
				d.DocumentExtension = eRecord.Main.eRecordPackage.eFileTypeToFileExtension(eRecord.Main.eRecordPackage.MIMEStringToFileType(file.EncodingType)).Replace(".", "")
				d.DocumentImage = imageFiles(i)
				d.DocumentPath = ""
				d.DocumentShare = ApplicationSettings.AsString("Documents.ImageUNC")
				d.ModifyDate = DateTime.Now()
			End If
			SaveImage(d)
		Next
	End Sub

	Private Shared Sub BackupImage(ByVal document As Common.Document)
		If ApplicationSettings.AsBoolean("eRecord.SaveBakFiles") Then
			Dim currentName As String = String.Format("{0}{1}", document.DocumentShare, document.DocumentPath)
			Dim backupName As String = currentName & ".bak"

			Try
				' Any earlier .bak is overwritten. A failed copy is logged and processing
				' continues.
				File.Copy(currentName, backupName, True)
			Catch ex As Exception
				Logging.WriteError(ex)
			End Try
		End If
	End Sub

	Private Shared Sub BackupImage2(ByVal document As cDocument)
		If ApplicationSettings.AsBoolean("eRecord.SaveBakFiles") Then
			Dim currentName As String = String.Format("{0}{1}", document.DocumentShare, document.DocumentPath)
			Dim backupName As String = currentName & ".bak"

			Try
				File.Copy(currentName, backupName, True)
			Catch ex As Exception
				Logging.WriteError(ex)
			End Try
		End If
	End Sub

	Private Shared Function DeleteBackupImage(ByVal document As Common.Document) As Boolean
		If ApplicationSettings.AsBoolean("eRecord.SaveBakFiles") = False Then

			Dim backupName As String = String.Format("{0}{1}.bak", document.DocumentShare, document.DocumentPath)

			Try
				System.IO.File.Delete(backupName)
			Catch ex As Exception
				Logging.WriteError(ex)
			End Try
		End If
	End Function

	Private Shared Function SaveImage(ByVal document As Common.Document) As Boolean
		Using d As New Data.Documents(My.Settings.DBConnection)
			' A DocumentID of 0 is inserted as a new row, and any other id updates the existing
			' row.
			If document.DocumentID = 0 Then
				Return d.InsertImage(document)
			Else
				Return d.SaveImage(document)
			End If
		End Using
	End Function

	Private Shared Sub UpdateDocketFields()

	End Sub

	Public Shared Function UpdateDocketText(ByVal docs As Common.Documents, ByVal erecordId As Integer) As Boolean
		Dim updatedIds As New List(Of Integer)
		' The loop stops after the first call, so only the first document's source row is passed.
		' An empty collection makes no call and still returns True.
		For Each doc As Common.Document In docs
			If updatedIds.IndexOf(doc.DocumentID) < 0 Then
				Using d As New Data.Documents(My.Settings.DBConnection)
					d.UpdateDocketText(doc.SourceTableID, doc.SourceTableName, erecordId)
					Exit For
				End Using
			End If
		Next
		Return True
	End Function

	Public Shared Sub CreateDocket(ByVal eRecordId As Integer, ByVal files() As eRecord.Main.File)
		Dim docketCodeID As Integer
		Dim docketCodeText As String = String.Empty

		Dim caseID As Integer
		Dim caseDocketID As Integer

		Dim lastImageSequence As Integer
		Dim redactStatus As Integer
		Using d As New Data.Documents(My.Settings.DBConnection)
			d.GetDocketInfo(eRecordId, docketCodeID, docketCodeText, caseID, redactStatus)
		End Using

		If files IsNot Nothing Then
			' The sequence passed to the new entry is the frame count of the first file.
			lastImageSequence = files(0).GetFramesAsPages.Count
		End If

		' With no case found, no entry or images are created, but the log entry is still written
		' with zero ids.
		If caseID > 0 Then
			Using d As New Data.Documents(My.Settings.DBConnection)
				caseDocketID = d.CreateDocketEntry(caseID, docketCodeID, docketCodeText, eRecordId, lastImageSequence, redactStatus)
			End Using
			SaveImages(caseDocketID, files)
		End If

		'--Update the log with the new docket.
		Dim msgList As New StringBuilder
		msgList.AppendLine("Created New Docket")
		msgList.AppendLine("Case ID: " & caseID.ToString())
		msgList.AppendLine("Case Docket ID: " & caseDocketID.ToString())
		msgList.AppendLine("Case Docket Text: " & docketCodeText)
		msgList.AppendLine("Docket Code ID: " & docketCodeID.ToString())
		Logging.WriteEntry(msgList.ToString())
	End Sub


End Class
End Namespace
