' Keeps a stack of changed-field dictionaries for one item so the item can be rolled back.
' AddChangeSet pushes each set; UndoRecordings reverts the item, replays and empties the stack
' onto it, then re-adds or deletes it according to DeletedItem and NewItem. Disposal clears the
' stored dictionaries.
Imports System.ComponentModel
Imports System.Collections.Specialized
Imports ElvaRo.Conversion

Public Class FENRIZARecordingRecord
    Implements IDisposable


#Region " Class Properties "
    Private _changeSets As Stack(Of HybridDictionary) = Nothing

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Created on first access, so a record that never receives a change set allocates no stack.
    ''' </summary>
    Private ReadOnly Property ChangeSets As Stack(Of HybridDictionary)
        Get

            If _changeSets Is Nothing Then
                _changeSets = New Stack(Of HybridDictionary)
            End If

            Return _changeSets

        End Get
    End Property

    Public Property DeletedItem As Boolean = False
    Public Property NewItem As Boolean = False
    Public Property ParentCollection As IPTGBaseClassCollection = Nothing
    Public Property DeletedItems As List(Of FENRIZABaseClassItem)
    Public Property StartTime As Date = Date.MinValue


#End Region


    Public Sub AddChangeSet(ByVal fieldChangedCollection As HybridDictionary)

        ChangeSets.Push(fieldChangedCollection)

    End Sub

    ''' <summary>
    ''' Sets are popped newest first, so when a field appears in several sets the oldest set's value
    ''' is written last and wins: pushing {Qty=1} then {Qty=2} leaves Qty at 1.
    ''' </summary>
    Public Sub UndoRecordings(ByVal baseItem As FENRIZABaseClassItem)

        Dim FieldsChangedList As New List(Of String)

        Try

            Dim odict As DictionaryEntry = Nothing
            ' Set before Revert and cleared in Finally so the flag is reset even if a replayed
            ' field assignment throws.
            baseItem.SuppressDirtyButAllowFieldChangedCollectionToBeModified = True
            baseItem.Revert()

            Dim ienumer As IEnumerator = Nothing
            While ChangeSets.Count > 0
                ienumer = ChangeSets.Pop.GetEnumerator
                ienumer.Reset()
                While ienumer.MoveNext
                    odict = CType(ienumer.Current, DictionaryEntry)
                    baseItem.FieldByName(CStrFromObj(odict.Key)) = odict.Value
                    If Not FieldsChangedList.Contains(odict.Key.ToString) Then
                        FieldsChangedList.Add(odict.Key.ToString)
                    End If
                End While

            End While

            ' Only re-added when a parent collection is known; a new item is deleted instead, and
            ' with both flags set both steps run.
            If Me.DeletedItem AndAlso Me.ParentCollection IsNot Nothing Then
                Me.ParentCollection.AddItemNoEvents(baseItem)
            End If

            If Me.NewItem Then
                baseItem.Delete(True)
            End If
        Finally
            baseItem.SuppressDirtyButAllowFieldChangedCollectionToBeModified = False
        End Try
    End Sub


    Private Sub ClearCollections()
        If _changeSets IsNot Nothing Then
            While ChangeSets.Count > 0
                ' Clears each dictionary object itself, so any caller still holding one pushed
                ' through AddChangeSet sees it emptied.
                ChangeSets.Pop.Clear()
            End While
        End If
    End Sub

#Region " IDisposable Support "

    ' IDisposable
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            ClearCollections()
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub


#End Region

    Private disposedValue As Boolean ' To detect redundant calls

End Class
