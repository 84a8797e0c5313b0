''' <summary>
''' Values of tblPartyName.PartyNameType: 0 is a party's primary name, 1 an alias (a.k.a.) name, as 010's own
''' FENRIZAEnums.NameType (PrimaryName=0, AliasName=1) and the "PartyNameType = 0" SQL of the suite use them.
''' </summary>
Public Enum ePartyNameType As Short
    Primary = 0
    [Alias] = 1
End Enum

Partial Public Class cPartyName

    ''' <summary>The tblPartyName.PartyNameType values under the names the jail import uses.</summary>
    Public Enum PartyNameTypes As Short
        name = 0
        aka = 1
    End Enum

End Class
