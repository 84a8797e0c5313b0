''' <summary>
''' Raised when a property of an item of a collection changed: the item and the property's name.
''' </summary>
<Serializable()> _
Public Class BaseItemChangedEventArgs
  Inherits EventArgs

  Private ReadOnly _Item As FENRIZABaseClassItem
  Private ReadOnly _PropertyName As String

  Public Sub New(ByVal pItem As FENRIZABaseClassItem, ByVal psPropertyName As String)
    MyBase.New()
    _Item = pItem
    _PropertyName = psPropertyName
  End Sub

  Public ReadOnly Property Item() As FENRIZABaseClassItem
    Get
      Return _Item
    End Get
  End Property

  Public ReadOnly Property PropertyName() As String
    Get
      Return _PropertyName
    End Get
  End Property

End Class

''' <summary>
''' Raised when an item was added to a collection (or a new child item was saved).
''' </summary>
<Serializable()> _
Public Class ItemAddedEventArgs
  Inherits EventArgs

  Private ReadOnly _ItemAdded As FENRIZABaseClassItem
  Private _Thrower As BaseItemType = BaseItemType.Item

  Public Sub New(ByVal pItemAdded As FENRIZABaseClassItem)
    MyBase.New()
    _ItemAdded = pItemAdded
  End Sub

  ''' <summary>Item when the item raised the event itself, Collection when its collection passed it on.</summary>
  Public Property Thrower() As BaseItemType
    Get
      Return _Thrower
    End Get
    Set(ByVal value As BaseItemType)
      _Thrower = value
    End Set
  End Property

  Public ReadOnly Property ItemAdded() As FENRIZABaseClassItem
    Get
      Return _ItemAdded
    End Get
  End Property

End Class

''' <summary>
''' Raised when an item was removed from a collection.
''' </summary>
<Serializable()> _
Public Class ItemRemovedEventArgs
  Inherits EventArgs

  Private ReadOnly _ItemRemoved As FENRIZABaseClassItem

  Public Sub New(ByVal pItemRemoved As FENRIZABaseClassItem)
    MyBase.New()
    _ItemRemoved = pItemRemoved
  End Sub

  Public ReadOnly Property ItemRemoved() As FENRIZABaseClassItem
    Get
      Return _ItemRemoved
    End Get
  End Property

End Class

''' <summary>
''' Progress of a long running operation (printing, batch saves): Progress of ProgressMax steps of
''' the operation Name, with an optional message and caller data.
''' </summary>
<Serializable()> _
Public Class PercentDoneNotificationEventArgs
  Inherits EventArgs

  Private ReadOnly _Name As String
  Private ReadOnly _Progress As Integer
  Private ReadOnly _ProgressMax As Integer
  Private ReadOnly _Message As String
  Private ReadOnly _Tag As Object

  Public Sub New(ByVal psName As String, ByVal piProgress As Integer, ByVal piProgressMax As Integer, ByVal psMessage As String, ByVal poTag As Object)
    MyBase.New()
    _Name = psName
    _Progress = piProgress
    _ProgressMax = piProgressMax
    _Message = psMessage
    _Tag = poTag
  End Sub

  Public ReadOnly Property Name() As String
    Get
      Return _Name
    End Get
  End Property

  Public ReadOnly Property Progress() As Integer
    Get
      Return _Progress
    End Get
  End Property

  Public ReadOnly Property ProgressMax() As Integer
    Get
      Return _ProgressMax
    End Get
  End Property

  Public ReadOnly Property Message() As String
    Get
      Return _Message
    End Get
  End Property

  Public ReadOnly Property Tag() As Object
    Get
      Return _Tag
    End Get
  End Property

  ''' <summary>Progress as a whole percentage (0 when ProgressMax is not positive).</summary>
  Public ReadOnly Property PercentDone() As Integer
    Get
      If _ProgressMax <= 0 Then Return 0
      Return CInt(Math.Floor(_Progress * 100.0R / _ProgressMax))
    End Get
  End Property

End Class
