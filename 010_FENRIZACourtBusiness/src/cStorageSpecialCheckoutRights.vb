''' <summary>
''' Every right in this collection must be held by the current user before checkout is allowed. Rows
''' with a ParentStorageID above zero were inherited from a parent location or container.
''' </summary>
<System.ComponentModel.Description("Stores the rights needed to access storage locations/containers/items. - Collection of cStorageSpecialCheckoutRight objects for tblStorageSpecialCheckoutRight Table")>
Public Class cStorageSpecialCheckoutRights
    Inherits cBaseStorageSpecialCheckoutRights
#Region "Events"
    Public Event RightsEdited(sender As Object, e As EventArgs)
#End Region

#Region "Constructors"
    Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' All rights are required, not just one of them. An empty collection yields True, and the loop
    ''' stops at the first right the current user lacks.
    ''' </summary>
    Public ReadOnly Property CanBeCheckedOutByUser() As Boolean
        Get
            Dim bCanBeCheckedOutByUser As Boolean = True
            For Each right As cStorageSpecialCheckoutRight In Me 'Check if the user can check this item out, otherwise don't allow it to be checked out
                ' Each RightID must be a key of GlobalClass.Rights, because its RightName is what
                ' the user's rights are checked against.
                If (_DB.CurrentUser.Rights.CanAccess(GlobalClass.Rights(right.RightID).RightName) = False) Then
                    bCanBeCheckedOutByUser = False
                    Exit For
                End If
            Next
            Return bCanBeCheckedOutByUser
        End Get
    End Property
#End Region

#Region "Methods"
    Private Sub ResetUsed()
        For Each right As cStorageSpecialCheckoutRight In Me
            right.Used = False
        Next
    End Sub

    ''' <summary>
    ''' This method takes a list of rights that may or may not be apart of this collection and edits the collection so that all the rights in cur
    ''' rightids list are actually in the collection.
    ''' </summary>
    ''' <param name="currentrightids">
    ''' The list of right ids that this collection should contain
    ''' </param>
    ''' <remarks>Please note that this is a variant of the Synchronize collection to storage which can be found in the FENRIZABaseClass.
    ''' This could have been added to that procedure, but the CollectionDefTables parameter would need to take in the full CollectionDefTable not just the
    ''' specific storage object's table.</remarks>
    Public Sub EditRights(currentrightids As List(Of Integer), parentstorageobject As FENRIZA.SharedRemoting.FENRIZABaseClassItem)
        ' Used flags start cleared so that, after matching, any row still unflagged is one this
        ' call no longer wants, and it is deleted below.
        ResetUsed()
        Dim storagetype As Short = 0
        Dim storageid As Integer = 0
        Dim storagedescription As String = String.Empty
        ' Only rows tied to this exact parent type and ID can change, so rows from any other
        ' parent are flagged as kept. Without a parent, storagetype and storageid stay 0, so the
        ' call edits the item's own rights and keeps every inherited row.
        If parentstorageobject IsNot Nothing Then
            storagetype = cStorageSpecialCheckoutRight.GetStorageType(parentstorageobject.GetTableName)
            storageid = parentstorageobject.ID
            storagedescription = CType(parentstorageobject, IStorage).Description
            For Each right As cStorageSpecialCheckoutRight In Me
                If right.ParentStorageType <> storagetype OrElse right.ParentStorageID <> storageid Then
                    right.Used = True
                End If
            Next
        Else
            For Each right As cStorageSpecialCheckoutRight In Me
                If right.ParentStorageID > 0 Then
                    right.Used = True
                End If
            Next
        End If


        Dim needrights As New List(Of Integer)
        Dim found As Boolean = False


        'Make sure none of the currentrightids exist in the list already, and if they do mark them as exist/used
        'If the don't exist add a new right on the end
        For Each rightid In currentrightids
            ' A requested ID that already has a row for this parent keeps that row. A duplicate ID
            ' in currentrightids finds the same row again, so it never adds a second row.
            found = False
            For Each asSCR As cStorageSpecialCheckoutRight In Me
                If asSCR.ParentStorageType = storagetype AndAlso asSCR.ParentStorageID = storageid Then
                    If asSCR.RightID = rightid Then
                        asSCR.Used = True
                        found = True
                        Exit For
                    End If
                End If
            Next

            If Not found Then
                needrights.Add(rightid)
            End If
        Next

        'Before adding them make sure there are no loose pieces out there (ie someone moved themselves from container to location (also no change in rights needed, but type did))
        For i As Integer = needrights.Count - 1 To 0 Step -1
            ' Unused rows for this parent are rewritten with a needed ID instead of deleting one
            ' row and inserting another. Walking needrights from the end keeps the remaining
            ' indexes valid after RemoveAt.
            For Each SSCR As cStorageSpecialCheckoutRight In Me
                If SSCR.Used = False Then
                    SSCR.RightID = needrights(i)
                    SSCR.Used = True
                    needrights.RemoveAt(i)
                    Exit For
                End If
            Next
        Next

        Dim newSCR As cStorageSpecialCheckoutRight = Nothing
        'Adds the needed rights for this type (if any)
        For index As Integer = 0 To needrights.Count - 1
            ' Only IDs left over after reuse become new rows. The stored item is this collection's
            ' ParentItem and the parent is parentstorageobject, or 0, 0 and an empty description
            ' when there is none.
            newSCR = Me.CreateNew
            With newSCR
                .StorageID = Me.ParentItem.ID        'Sets the BaseClass's StorageID
                .StorageType = cStorageSpecialCheckoutRight.GetStorageType(Me.ParentItem.GetTableName) 'Set the BaseClass's Storage Type
                .RightID = needrights(index)                         'It has to be a new right so lets assign it
                .ParentStorageType = storagetype
                .ParentStorageID = storageid
                .ParentDescription = storagedescription
                .Used = True
            End With
        Next

        'Deletes all rights that exists in DB but are no longer needed
        For Index As Integer = Me.Count - 1 To 0 Step -1
            ' Rows still unflagged were neither requested nor reused. Walking from the end keeps
            ' the unvisited indexes unaffected if a row leaves the collection.
            If Me.Items(Index).Used = False Then    'This item is not being used on the parent so we should delete it
                Me.Items(Index).Delete()
            End If
        Next

        'Saves any new rights
        Me.Save()

        ' Raised only after Save, so handlers see the saved rights.
        RaiseEvent RightsEdited(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Uses the same test as the row's Inherited property, so rights set directly on the item, with
    ''' ParentStorageID 0, are left out.
    ''' </summary>
    Public Function GetInheritedRights() As List(Of cStorageSpecialCheckoutRight)
        Dim newlist As New List(Of cStorageSpecialCheckoutRight)
        For Each item As cStorageSpecialCheckoutRight In Me
            If item.ParentStorageID > 0 Then
                newlist.Add(item)
            End If
        Next
        Return newlist
    End Function
#End Region
End Class

    ''' <summary>
    ''' Stores the rights needed to access storage locations/containers/items. - Individual Row Class for the tblStorageSpecialCheckoutRight Table
    ''' </summary>
    ''' <remarks>This class contains manually added code that should NOT be overwritten whem generating the table class with FENRIZACodeGen.
    ''' Calls to Base classes should not be overridden</remarks>
    <System.ComponentModel.Description("Stores the rights needed to access storage locations/containers/items. - Individual Row Class for the tblStorageSpecialCheckoutRight Table")>
    Public Class cStorageSpecialCheckoutRight
        Inherits cBaseStorageSpecialCheckoutRight

    ''' <summary>
    ''' Set and read by EditRights to mark which rows to keep; it starts False and is reset at the
    ''' start of every edit.
    ''' </summary>
    Private _Used As Boolean = False
#Region "Constructors"
    Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region
#Region "Properties"
    Public Property eStorageType() As enumStorageType
        Get
            ' StorageType holds the enum's numeric value. Enum.Parse accepts those digits, and a
            ' number with no matching member still parses to that value.
            Return [Enum].Parse(GetType(enumStorageType), StorageType.ToString)
        End Get
        Set(Value As enumStorageType)
            StorageType = ElvaRo.Conversion.CInt16FromObj(Value)
        End Set
    End Property

    Public Property eParentStorageType() As enumStorageType
        Get
            Return [Enum].Parse(GetType(enumStorageType), ParentStorageType.ToString)
        End Get
        Set(Value As enumStorageType)
            ParentStorageType = ElvaRo.Conversion.CInt16FromObj(Value)
        End Set
    End Property

    ''' <summary>
    ''' Zero means the right was set on this item directly rather than inherited.
    ''' </summary>
    Public ReadOnly Property Inherited() As Boolean
        Get
            Return ParentStorageID > 0
        End Get
    End Property
    Public Property Used() As Boolean
        Get
            Return _Used
        End Get
        Set(Value As Boolean)
            _Used = Value
        End Set
    End Property
#End Region
#Region "Methods"
    ''' <summary>
    ''' Only the three storage table names are recognised; any other name leaves the current
    ''' StorageType unchanged.
    ''' </summary>
    Public Sub SetStorageType(pTableName As String)
        Select Case pTableName
            Case "tblStorageLocation"
                eStorageType = enumStorageType.tblStorageLocation
            Case "tblStorageContainer"
                eStorageType = enumStorageType.tblStorageContainer
            Case "tblStorageItem"
                eStorageType = enumStorageType.tblStorageItem
            Case Else
                'DO NOTHING, This isn't a storage type
        End Select
    End Sub
    ''' <summary>
    ''' Same table names as SetStorageType; any other name leaves ParentStorageType unchanged.
    ''' </summary>
    Public Sub SetParentStorageType(pTableName As String)
        Select Case pTableName
            Case "tblStorageLocation"
                eParentStorageType = enumStorageType.tblStorageLocation
            Case "tblStorageContainer"
                eParentStorageType = enumStorageType.tblStorageContainer
            Case "tblStorageItem"
                eParentStorageType = enumStorageType.tblStorageItem
            Case Else
                'DO NOTHING, This isn't a storage type
        End Select
    End Sub

    ''' <summary>
    ''' The name must match one of these exactly, because IndexOf is case-sensitive even though
    ''' Parse is not. Anything else returns 0, the same value EditRights uses for having no parent.
    ''' </summary>
    Public Shared Function GetStorageType(pTableName As String) As Short
        Dim arrSpecialCheckOut As String() = {"tblStorageLocation", "tblStorageContainer", "tblStorageItem"}
        If Array.IndexOf(Of String)(arrSpecialCheckOut, pTableName) >= 0 Then
            Return [Enum].Parse(GetType(enumStorageType), pTableName, True)
        Else
            Return 0
        End If
    End Function

    Public Overrides Sub Delete(Optional bSave As Boolean = False)
        MyBase.Delete(bSave)
    End Sub
#End Region
End Class
    Public Class cInheritedRights
        Inherits List(Of cInheritedRight)

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub AddRight(rightID As Integer, parentStorage As IStorage)
            Dim iR As New cInheritedRight(rightID, parentStorage)
            MyBase.Add(iR)
        End Sub
    End Class

    Public Class cInheritedRight
        Private _rightID As Integer = 0
        Public ReadOnly Property RightID As Integer
            Get
                Return _rightID
            End Get
        End Property

        Private _parentStorageID As Integer = 0
        Public ReadOnly Property ParentStorageID As Integer
            Get
                Return _parentStorageID
            End Get
        End Property

        Private _parentStorageType As Short = 0
        Public ReadOnly Property ParentStorageType As Short
            Get
                Return _parentStorageType
            End Get
        End Property

        Private _parentStorageDescription As String = String.Empty
        Public ReadOnly Property ParentStorageDescription As String
            Get
                Return _parentStorageDescription
            End Get
        End Property

        Public Sub New(rightID As Integer, pParentStorage As IStorage)
        End Sub
    End Class
