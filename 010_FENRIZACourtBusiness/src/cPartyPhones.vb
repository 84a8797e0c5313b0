Imports FENRIZA.SharedRemoting

''' <summary>
''' Collection of cPartyPhone objects
''' </summary>
Public Class cPartyPhones
    Inherits cBasePartyPhones

    Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub 'New
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New()
    End Sub 'New

#Region "Collection Methods"
    ''' <summary>
    ''' Case-insensitive match; the first phone in list order wins, or Nothing when none matches.
    ''' </summary>
    Public Function GetPhoneType(ByVal type As String) As cPartyPhone

        ' don't know what the parent is here!  no callback available
        Dim pp As cPartyPhone = Nothing
        For Each mypp As cPartyPhone In InnerList
            If String.Compare(mypp.PhoneType, type, True) = 0 Then
                pp = mypp
                Exit For
            End If
        Next
        Return pp

    End Function 'GetPhoneType

    Public Function GetByPhoneNumber(ByVal psPhoneNumber As String) As cPartyPhone
        Return CType(Me.GetItemByFieldValue("PhoneNumber", psPhoneNumber), cPartyPhone)
    End Function 'GetByPhoneNumber
    ''' <summary>
    ''' Applies business logic to retrieve the 'prefered' phone number.
    ''' </summary>
    Public Function GetLatestPrimaryPhoneHomePhoneAnyPhone() As cPartyPhone
        Dim PP As cPartyPhone = Nothing
        Dim phoneListTypes As New List(Of String)
        Dim phoneTypes As New cLookups(Me._DB_, Me.GlobalClass)
        phoneTypes.LoadByLookupGroup("PhoneType")
        phoneListTypes.Add("PRIMARY")
        phoneListTypes.Add("HOME")
        For Each phoneType As cLookup In phoneTypes
            If Not phoneListTypes.Contains(phoneType.Code) Then
                phoneListTypes.Add(phoneType.Code)
            End If
        Next
        'clean up after ourselves
        phoneTypes.Clear()
        phoneTypes.Dispose()
        ' PP carries over between types. The loop stops early only on PRIMARY or HOME. Past those,
        ' the highest PartyPhoneID across all remaining types wins. Example: CELL with ID 5 and
        ' WORK with ID 9 give WORK whatever the lookup order.
        For Each sPType As String In phoneListTypes
            For Each myPhone As cPartyPhone In Me
                If String.Compare(myPhone.PhoneType, sPType, True) = 0 Then
                    If Not PP Is Nothing Then
                        If myPhone.PartyPhoneID > PP.PartyPhoneID Then
                            PP = myPhone
                        End If
                    Else
                        PP = myPhone
                    End If
                End If
            Next
            'If we find one we are good to go
            If (phoneListTypes.IndexOf(sPType) = 0 OrElse phoneListTypes.IndexOf(sPType) = 1) AndAlso _
                Not PP Is Nothing Then 'If this is the first item or the second look for a match on it 
                Exit For
            End If
        Next
        ' Phones whose type matches no code are chosen only when nothing matched: the first item,
        ' or Nothing when the collection is empty.
        If PP Is Nothing Then
            If Me.Count > 0 Then
                PP = Me.Items(0)
            End If
        End If
        phoneTypes.Dispose() : phoneTypes = Nothing
        phoneListTypes.Clear() : phoneListTypes = Nothing

        Return PP
    End Function 'GetLatestPrimaryPhoneHomePhoneAnyPhone
#End Region ' Collection Methods

End Class 'cPartyPhones
