''' <summary>
''' A class that carries a pointer to the application's global class (found by the base classes
''' through the GlobalClass member).
''' </summary>
Public Interface IHaveFENRIZAClassGlobalPointer
  ReadOnly Property GlobalClass() As Object
End Interface
