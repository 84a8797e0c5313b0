''' <summary>
''' Holds one party's name, two address lines, city, state, zip, country and numeric party ID. Each
''' value is assigned once by the constructor and exposed only through read-only properties, so an
''' instance cannot change after creation. The empty-string and zero defaults are always overwritten
''' by the constructor. Arguments are stored exactly as passed, including Nothing, with no trimming
''' or validation.
''' </summary>
Public Class cPartyFields
  Private _Name As String = String.Empty
  Private _Addr1 As String = String.Empty
  Private _Addr2 As String = String.Empty
  Private _City As String = String.Empty
  Private _State As String = String.Empty
  Private _Zip As String = String.Empty
  Private _Country As String = String.Empty
  Private _PartyID As Integer = 0

  Public Sub New(psName As String, psAddr1 As String, psAddr2 As String, psCity As String, psState As String, psZip As String, psCountry As String, piPartyID As Integer)
    _Name = psName
    _Addr1 = psAddr1
    _Addr2 = psAddr2
    _City = psCity
    _State = psState
    _Zip = psZip
    _Country = psCountry
    _PartyID = piPartyID
  End Sub

  Public ReadOnly Property PartyID As Integer
    Get
      Return _PartyID
    End Get
  End Property

  Public ReadOnly Property Name As String
    Get
      Return _Name
    End Get
  End Property
  Public ReadOnly Property Address1 As String
    Get
      Return _Addr1
    End Get
  End Property
  Public ReadOnly Property Address2 As String
    Get
      Return _Addr2
    End Get
  End Property
  Public ReadOnly Property City As String
    Get
      Return _City
    End Get
  End Property
  Public ReadOnly Property State As String
    Get
      Return _State
    End Get
  End Property
  Public ReadOnly Property Zip As String
    Get
      Return _Zip
    End Get
  End Property
  Public ReadOnly Property Country As String
    Get
      Return _Country
    End Get
  End Property

End Class
