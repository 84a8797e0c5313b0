Imports System.ComponentModel
Imports System.Text
Imports FENRIZA.SharedRemoting
Imports ElvaRo.Conversion
Imports CourtDataLayer

<Description("Contains data about what items are/have been stored and where they reside. - Collection of cStorageItem objects for tblStorageItem Table")> _
Public Class cStorageItems
    Inherits cBaseStorageItems
#Region "Properties"
    Private _ItemCaseNumber As Dictionary(Of Integer, String)
#End Region 'Properties
#Region "Constructors"
    ''' <summary>
    ''' Depracated as it does not load - fails on web
    ''' </summary>
    ''' <remarks>Use New(_DB_, _GlobalClass) instead</remarks>
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
        _ItemCaseNumber = New Dictionary(Of Integer, String)()
    End Sub
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
        _ItemCaseNumber = New Dictionary(Of Integer, String)()
    End Sub
#End Region 'Constructors
#Region "Methods"
#Region "Functions Subs"
    ''' <summary>
    ''' Sets the Storage Item's Description to the design pattern and saves all the items in the collection - DB Update
    ''' </summary>
    Public Sub ResetStorageItemDescriptions()
        For Each si As cStorageItem In Me
            si.SetStorageDescription()
        Next
        Save()
    End Sub

    ''' <summary>
    ''' Gets the list of case or Evidence Ids for an item 
    ''' </summary>
    ''' <value>Dictionary(Of ItemID, CaseID)</value>
    ''' <returns>Dictionary(Of int, String)</returns>
    Public ReadOnly Property StorageItemCaseNumbers() As Dictionary(Of Integer, String)
        Get
            Return _ItemCaseNumber
        End Get
    End Property

    Public Sub MoveToPurgeTempLocation()
        Dim si As cStorageItem = Nothing
        ' Walks by index from the end, so the remaining indexes stay valid if a move takes an item
        ' out of this collection. Save runs once after all moves.
        For n As Integer = Count() - 1 To 0 Step -1
            si = Items(n)
            si.MoveToPurgeTempLocation()
        Next
        Save()
    End Sub
    ''' <summary>
    ''' Does not save; the caller must call Save.
    ''' </summary>
    Public Sub ReversePurgeTempLocation()
        For Each si As cStorageItem In Me
            si.ReversePurgeTempLocation()
        Next
    End Sub
    ''' <summary>
    ''' Does not save; the caller must call Save.
    ''' </summary>
    Public Sub SetHomeLocation(previousPath As String)
        For Each si As cStorageItem In Me
            si.SetHomeLocation(previousPath)
        Next
    End Sub
    Public Function CountStorageItems() As Integer
        Dim count As Integer = 0
        For Each si As cStorageItem In Me
            ' Items with an ID of zero or less are excluded, so this can be lower than Count().
            If si.ID > 0 Then
                count += 1
            End If
        Next
        Return count
    End Function
    Public Sub LoadUnassignedItems()
        ' Cleared so a repeated load does not merge into the previous identifiers.
        _ItemCaseNumber.Clear()
        Dim sSQL As String = "SELECT * FROM tblStorageItem si WITH (NOLOCK) WHERE ISNULL(si.StorageContainerID ,0) = 0"
        ' Must load before reading the procedure, because the exhibit fill below only touches
        ' items already present in this collection.
        Load(sSQL)

        Dim procedure As String = "win_StorageItemsLoadUnassignedItems_2_4"

        Using dt As DataTable = _DB.GetDataSetFromProcedure(procedure, Nothing).Tables(0)
            Dim itemId As Integer = 0
            Dim evidenceId As String = String.Empty
            Dim caseId As String = String.Empty
            Dim ident As String = String.Empty
            For Each oRow As DataRow In dt.Rows
                ident = String.Empty
                itemId = CIntFromObj(oRow(0))
                evidenceId = StringFromObject(oRow(1))
                caseId = StringFromObject(oRow(2))
                ' The evidence number wins over the case number on the same row; if both are blank
                ' the item maps to an empty string.
                If evidenceId.Length > 0 Then
                    ident = evidenceId
                ElseIf caseId.Length > 0 Then
                    ident = caseId
                End If
                If Not _ItemCaseNumber.ContainsKey(itemId) Then
                    _ItemCaseNumber.Add(itemId, ident)
                Else
                    ' An item can arrive on several rows; each new identifier is appended
                    ' comma-separated, e.g. "E-5" then "C-9" gives "E-5,C-9". An empty identifier
                    ' never appends.
                    If ident.Length > 0 AndAlso Array.IndexOf(_ItemCaseNumber(itemId).Split(","c), ident) < 0 Then
                        _ItemCaseNumber(itemId) = String.Format("{0},{1}", _ItemCaseNumber(itemId), ident)
                    End If
                End If

                ' Exhibit columns are read only when the procedure returns more than three
                ' columns, and they fill only blank values, never overwriting existing ones.
                If dt.Columns.Count > 3 Then
                    If Not String.IsNullOrWhiteSpace(StringFromObject(oRow(3))) Then
                        If Not Item(itemId) Is Nothing AndAlso String.IsNullOrWhiteSpace(Item(itemId).Exhibit) Then
                            Item(itemId).Exhibit = StringFromObject(oRow(3))
                        End If
                    End If
                    If Not String.IsNullOrWhiteSpace(StringFromObject(oRow(4))) Then
                        If Not Item(itemId) Is Nothing AndAlso String.IsNullOrWhiteSpace(Item(itemId).ExhibitID) Then
                            Item(itemId).ExhibitID = StringFromObject(oRow(4))
                        End If
                    End If
                End If
            Next
        End Using
    End Sub

    Public Function CurrentLocationText() As String
        Dim locationText As New StringBuilder
        If Count() = 0 Then
            locationText.Append("No Storage Item Created")
        ElseIf Count() = 1 Then
            locationText.Append(Items(0).CurrentLocation)
        Else
            ' Example: volume 1 at "Shelf A" and volume 2 at "Shelf B" give "VOL:1-Shelf A,
            ' VOL:2-Shelf B".
            For x As Integer = 0 To Count() - 1
                locationText.Append(String.Format("{0} VOL:{1}-{2}", IIf(locationText.Length > 0, ",", ""), Items(x).VolumeNumber, Items(x).CurrentLocation).Trim)
            Next
        End If
        Return locationText.ToString
    End Function

    Public Sub AddAdditionalVolume(pid As Integer,
                                   pstorageitemtypeid As Integer)
        Dim existingSi As cStorageItem = Nothing
        If Count() > 0 Then
            existingSi = Items(0)
        End If
        Dim item As cStorageItem = CreateNew()
        With item
            ' The type must be set first, because its ApplicationKey decides whether pid is an
            ' evidence or a case ID.
            .StorageItemTypeID = pstorageitemtypeid
            If item.StorageItemType.ApplicationKey = "EVIDENCE" Then
                item.EvidenceID = pid
            Else
                item.CaseID = pid
            End If
            ' The new volume copies its container and location from the first item; with an empty
            ' collection both stay unset.
            If Not existingSi Is Nothing Then
                .StorageContainerID = existingSi.StorageContainerID
                .Location = existingSi.Location
            End If
            .Save()
        End With
    End Sub


#End Region 'Functions Subs
#End Region 'Methods
#Region "Shared Functions"
    ''' <summary>
    ''' Loads the storage items checked out by a party, grouped by case
    ''' </summary>
    ''' <param name="partyID">Party ID</param>
    ''' <param name="caseIds">List of case ids to append the checkout caseIDs to.</param>
    ''' <param name="evidence">Flag set if we just want to load evidence storage items taht are checked out not cases</param>
    Public Shared Function GetUserCheckouts(partyID As Integer,
                                            ByRef caseIds As List(Of Integer),
                                            Optional evidence As Boolean = False) As Dictionary(Of Integer, List(Of Integer))
        Dim returnList As New Dictionary(Of Integer, List(Of Integer))
        ' Note: tblStorageItem.CaseID can be a comma seperated list of CaseIDs 
        ' Note: tblStorageItem.EvidenceID can be a comma seperated list of EvidenceIDs
        Dim pro As String = String.Empty
        If Not evidence Then
            pro = "win_LoadUserCheckouts_2_4"
        Else
            pro = "win_LoadUserCheckoutsEvidence_2_4"
        End If
        Using ds As DataSet = DataBaseShared.GetDataSetFromProcedure(pro, "@PartyID", partyID)
            Dim dt As DataTable = ds.Tables(0)
            Dim caseId As Integer = 0
            Dim itemId As Integer = 0
            For Each oRow As DataRow In dt.Rows
                caseId = CIntFromObj(oRow("CaseID"))
                itemId = CIntFromObj(oRow("StorageItemID"))
                ' caseIds must not be Nothing. Each case is appended once, in first-seen order,
                ' and existing entries are kept.
                If Not returnList.ContainsKey(caseId) Then
                    returnList.Add(caseId, New List(Of Integer))
                    caseIds.Add(caseId)
                End If
                If Not returnList(caseId).Contains(itemId) Then
                    returnList(caseId).Add(itemId)
                End If
            Next
        End Using
        Return returnList
    End Function
#End Region 'Shared Functions

End Class
