Imports FENRIZA.SharedRemoting

''' <summary>
'''Designed to return the parent object for images attached to
''' object as in cUserSignatureImage which is a cImage but attached
''' to a cUserProfile
''' </summary>
''' <remarks></remarks>
Public Interface IImageParent
    ''' <summary>
    ''' Returns the object an image belongs to, typed as the shared base item class.
    ''' </summary>
    ReadOnly Property ImageParent() As FENRIZABaseClassItem
End Interface
