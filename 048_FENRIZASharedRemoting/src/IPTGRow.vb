''' <summary>
''' A table row object (a FENRIZABaseClassItem), as handed to the DeleteParentComplete handlers.
''' </summary>
Public Interface IPTGRow
  Inherits IPTGBaseClassItem
End Interface
