Imports FENRIZA.SharedRemoting

''' <summary>
''' Interface for any class that can have it's content stored in
''' evidence or other storage
''' </summary>
''' <remarks>helps to decouple the image classes documents property </remarks>
Public Interface IStorage
    ReadOnly Property DisplayType As enumStorageDisplayType 'How does this money display
    ''' <summary>
    ''' Returns an Integer; SaveJustMe below is a separate save entry point.
    ''' </summary>
    Function Save() As Integer
    ReadOnly Property StorageDescription() As String
    ReadOnly Property HomePath() As String
    Property Description() As String
    ReadOnly Property SpecialCheckoutRights() As cStorageSpecialCheckoutRights
    ''' <summary>
    ''' Replaces the rights with the given list of integers; the parent storage object is passed
    ''' as well.
    ''' </summary>
    Sub EditRights(ByVal newrights As List(Of Integer), ByVal ParentStorageObject As FENRIZABaseClassItem)
    ''' <summary>
    ''' The parent description is shown with a right inherited from a parent object.
    ''' </summary>
    Sub AddInheritedRight(pscr As cStorageSpecialCheckoutRight, pParentDescription As String) 'to show "inherited" classified rights from parent object(s).
    Sub RemoveInheritedRights(ByVal rightstoremove As List(Of cStorageSpecialCheckoutRight))

    ''' <summary>
    ''' Raised after rights are edited.
    ''' </summary>
    Event RightsEdited(ByVal sender As Object, ByVal e As System.EventArgs)
    Sub SaveJustMe()
End Interface
