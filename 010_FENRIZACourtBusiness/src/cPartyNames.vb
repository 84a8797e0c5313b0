' Collection of a party's names, loaded by party ID through a stored procedure. It offers lookups
' by name type or by display name. It also builds a list of display names for combo boxes.
Imports FENRIZA.SharedRemoting
Imports System.Web
Imports ElvaRo

''' <summary>
''' Collection of cPartyName objects
''' </summary>
Public Class cPartyNames
    Inherits cBasePartyNames

    Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub 'New
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Public Sub New()
        MyBase.New()
    End Sub 'New

    Public Overrides Function LoadByPartyID(ByVal pPartyID As Integer) As Integer

        Return LoadProcedure("win_PartyNamesByPartyID_2_4", "@PartyID", pPartyID)

    End Function 'LoadByPartyID

    Public Function GetByPartyNameType(ByVal type As Integer) As cPartyName

        ' don't know what the parent is here!  no callback available
        Dim pn As cPartyName = Nothing
        ' Returns the first name in InnerList with the given type, or Nothing when none has it.
        For Each mypn As cPartyName In InnerList
            If mypn.PartyNameType = type Then
                pn = mypn
                Exit For
            End If
        Next
        Return pn

    End Function 'GetByPartyNameType

    Public Function GetByDisplayName(ByVal psDisplayName As String) As cPartyName

        For Each MypPartyName As cPartyName In Me
            ' The match is against the upper-cased DisplayName, so the argument must also be
            ' upper-case, for example "SMITH, JOHN".
            If MypPartyName.DisplayName = psDisplayName Then
                Return MypPartyName
            End If
        Next
        Return Nothing

    End Function 'GetByDisplayName

    Public Function GetComboListOfNames() As List(Of cComboItem)
        Dim myComboList As New List(Of cComboItem)
        Dim myComboItem As cComboItem = Nothing
        ' A blank entry with value 0 always heads the list, so the result holds one more item than
        ' the collection.
        myComboItem = New cComboItem("", 0)
        myComboList.Add(myComboItem)

        For Each MypPartyName As cPartyName In Me
            myComboItem = New cComboItem(MypPartyName.DisplayName, MypPartyName.ID)
            myComboList.Add(myComboItem)
        Next
        Return myComboList
    End Function 'GetComboListOfNames
End Class 'cPartyNames
