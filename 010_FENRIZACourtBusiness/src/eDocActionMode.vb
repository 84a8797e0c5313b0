''' <summary>
''' Modes for a document action, from new document to page reordering.
''' </summary>
Public Enum eDocActionMode
    NewDocument
    Append
    Replace
    InsertBefore
    None
    DeletePage
    ReOrder
End Enum
