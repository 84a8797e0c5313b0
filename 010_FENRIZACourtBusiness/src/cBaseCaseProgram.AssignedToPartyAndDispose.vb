' Part of cBaseCaseProgram that adds four bit-column flags (Boolean17 to Boolean20) and the
' integer AssignedToPartyID column, each mapped to its database column through a DBColumn
' attribute. Every setter follows the same sequence: skip if the value is unchanged, call
' ValueChanged with the old and new values, store the new value, and raise that property's changed
' event unless _bSuppressDirty is set. The Dispose override runs the base disposal first and then
' drops the reference to the global object.
Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

Partial Public MustInherit Class cBaseCaseProgram
  Inherits FENRIZABaseClassItem

#Region "Class Variables"
#End Region

#Region "Events"
#End Region

#Region "Public Properties"

  ''' <summary>
  ''' Boolean17 maps to the bit column of the same name; assigning the value it already holds does
  ''' nothing, so ValueChanged and Boolean17Changed fire only on a real change.
  ''' </summary>
  <Category("Database Fields"),
   Description("NO FIELD DESCRIPTION IN DATABASE"),
   Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Boolean17")>
  Public Overridable Property Boolean17 As Boolean
    Get
      Return _Boolean17
    End Get
    Set(ByVal Value As Boolean)
      If Not _Boolean17 = Value Then
        ' ValueChanged runs before the field is overwritten, so it still receives the old value;
        ' swapping these two lines would pass the new value twice.
        ValueChanged("Boolean17", _Boolean17, Value)
        _Boolean17 = Value
        ' _bSuppressDirty silences only the event; ValueChanged has already been called whatever
        ' the flag is.
        If Not _bSuppressDirty Then
          RaiseEvent Boolean17Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <Category("Database Fields"),
   Description("NO FIELD DESCRIPTION IN DATABASE"),
   Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Boolean18")>
  Public Overridable Property Boolean18 As Boolean
    Get
      Return _Boolean18
    End Get
    Set(ByVal Value As Boolean)
      If Not _Boolean18 = Value Then
        ' Same change-detect, notify, store, raise order as Boolean17.
        ValueChanged("Boolean18", _Boolean18, Value)
        _Boolean18 = Value
        If Not _bSuppressDirty Then
          RaiseEvent Boolean18Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <Category("Database Fields"),
   Description("NO FIELD DESCRIPTION IN DATABASE"),
   Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Boolean19")>
  Public Overridable Property Boolean19 As Boolean
    Get
      Return _Boolean19
    End Get
    Set(ByVal Value As Boolean)
      If Not _Boolean19 = Value Then
        ' Same sequence as Boolean17, for column Boolean19.
        ValueChanged("Boolean19", _Boolean19, Value)
        _Boolean19 = Value
        If Not _bSuppressDirty Then
          RaiseEvent Boolean19Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <Category("Database Fields"),
   Description("NO FIELD DESCRIPTION IN DATABASE"),
   Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Boolean20")>
  Public Overridable Property Boolean20 As Boolean
    Get
      Return _Boolean20
    End Get
    Set(ByVal Value As Boolean)
      If Not _Boolean20 = Value Then
        ' Same sequence as Boolean17, for column Boolean20.
        ValueChanged("Boolean20", _Boolean20, Value)
        _Boolean20 = Value
        If Not _bSuppressDirty Then
          RaiseEvent Boolean20Changed(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Holds the int column AssignedToPartyID; for example, going from 0 to 5 calls
  ''' ValueChanged("AssignedToPartyID", 0, 5), stores 5, then raises AssignedToPartyIDChanged, while
  ''' assigning 5 again does nothing.
  ''' </summary>
  <Category("Database Fields"),
   Description("The party this CaseProgram is assigned to"),
   DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The party this CaseProgram is assigned to", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AssignedToPartyID")>
  Public Overridable Property AssignedToPartyID As Integer
    Get
      Return _AssignedToPartyID
    End Get
    Set(ByVal Value As Integer)
      If _AssignedToPartyID <> Value Then
        ValueChanged("AssignedToPartyID", _AssignedToPartyID, Value)
        _AssignedToPartyID = Value
        If Not _bSuppressDirty Then RaiseEvent AssignedToPartyIDChanged(Me, EventArgs.Empty)
      End If
    End Set
  End Property

#End Region

#Region "Parent and Child Properties"


#End Region

  ''' <summary>
  ''' The base class is disposed first, and only then is _GlobalClass cleared.
  ''' </summary>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    MyBase.Dispose(disposing)
    _GlobalClass = Nothing
  End Sub

#Region "Custom Code : Partial Methods, Property OverRides, etc"


#End Region

End Class
