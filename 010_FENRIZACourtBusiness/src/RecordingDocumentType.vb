' Declares a collection class and a row class for the recording document type table. Neither adds
' members. Each constructor passes its database handle and global context to the matching base
' class, which supplies the fields and the load and save behaviour.
Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("Stored recording document type and related party mapping information. - Collection of cRecordingDocumentType objects for tblRecordingDocumentType Table")> _
Public Class cRecordingDocumentTypes
    Inherits cBaseRecordingDocumentTypes


#Region "Constructors"

    ''' <summary>
    ''' Use this overload; both arguments go to the base collection unchanged.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

End Class


<System.ComponentModel.Description("Stored recording document type and related party mapping information. - Individual Row Class for the tblRecordingDocumentType Table")> _
Public Class cRecordingDocumentType
    Inherits cBaseRecordingDocumentType

#Region "Constructors"

    ''' <summary>
    ''' Use this overload; both arguments go to the base row class unchanged.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

End Class
