Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

Partial Public MustInherit Class cBaseCitationImport
  Inherits FENRIZABaseClassItem


  ''' <summary>
  ''' Raised only after the trimmed value is stored, and skipped while _bSuppressDirty is set;
  ''' ValueChanged still runs in that case.
  ''' </summary>
  ''' <summary>
  ''' The setter checks the 50-character limit before trimming, so surrounding spaces count toward
  ''' it. ValueChanged gets the untrimmed value, while the field keeps the trimmed one.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Trooper 2's ID.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Trooper2ID")> _
  <System.ComponentModel.Description("Trooper 2's ID.")> _
  <System.ComponentModel.Category("Database Fields")> _
  Public Overridable Property Trooper2ID() As String
    Get
      'return the field
      Return _Trooper2ID
    End Get
    Set(ByVal Value As String)

      'check to see if anything has changed
      If _Trooper2ID <> Value Then
        If Value Is Nothing Then Value = String.Empty
        '#If the field has a max length, make sure value does not exceed it.
        If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)


        'notify property value is about to be changed
        ValueChanged("Trooper2ID", _Trooper2ID, Value)

        'store property value
        _Trooper2ID = Value.Trim

        'notify property has been changed
        If Not _bSuppressDirty Then RaiseEvent Trooper2IDChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' Same rules as Trooper2ID: the 50-character limit applies before trimming, ValueChanged sees
  ''' the untrimmed value, and the stored value is trimmed.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Trooper 2's unit.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Trooper2Unit")> _
  <System.ComponentModel.Description("Trooper 2's unit.")> _
  <System.ComponentModel.Category("Database Fields")> _
  Public Overridable Property Trooper2Unit() As String
    Get
      'return the field
      Return _Trooper2Unit
    End Get
    Set(ByVal Value As String)

      'check to see if anything has changed
      If _Trooper2Unit <> Value Then
        If Value Is Nothing Then Value = String.Empty
        '#If the field has a max length, make sure value does not exceed it.
        If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)


        'notify property value is about to be changed
        ValueChanged("Trooper2Unit", _Trooper2Unit, Value)

        'store property value
        _Trooper2Unit = Value.Trim

        'notify property has been changed
        If Not _bSuppressDirty Then RaiseEvent Trooper2UnitChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property

  ''' <summary>
  ''' The column default ((0)) means false. Unlike the string properties, the setter does no length
  ''' check.
  ''' </summary>
  <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if worker's were present on a construction zone speed violation citation.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="WorkersPresent")> _
  <System.ComponentModel.Description("Indicates if worker's were present on a construction zone speed violation citation.")> _
  <System.ComponentModel.Category("Database Fields")> _
  Public Overridable Property WorkersPresent() As Boolean
    Get
      'return the field
      Return _WorkersPresent
    End Get
    Set(ByVal Value As Boolean)

      'check to see if anything has changed
      If _WorkersPresent <> Value Then

        'notify property value is about to be changed
        ValueChanged("WorkersPresent", _WorkersPresent, Value)

        'store property value
        _WorkersPresent = Value

        'notify property has been changed
        If Not _bSuppressDirty Then RaiseEvent WorkersPresentChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' The 1500-character limit is checked before trimming, so a padded value throws even if it would
  ''' fit once trimmed.
  ''' </summary>
  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Stores additional defendants associated with the citation.", MaxLength:=1500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AdditionalDefendants")> _
  <System.ComponentModel.Description("Stores additional defendants associated with the citation.")> _
  <System.ComponentModel.Category("Database Fields")> _
  Public Overridable Property AdditionalDefendants() As String
    Get
      'return the field
      Return _AdditionalDefendants
    End Get
    Set(ByVal Value As String)

      'check to see if anything has changed
      If _AdditionalDefendants <> Value Then
        If Value Is Nothing Then Value = String.Empty
        '#If the field has a max length, make sure value does not exceed it.
        If Value.Length > 1500 Then Throw New MaxLengthExceededException(Value, 1500, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)


        'notify property value is about to be changed
        ValueChanged("AdditionalDefendants", _AdditionalDefendants, Value)

        'store property value
        _AdditionalDefendants = Value.Trim

        'notify property has been changed
        If Not _bSuppressDirty Then RaiseEvent AdditionalDefendantsChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' Until assigned, the field holds the default Date value. Assigning an equal date changes
  ''' nothing and raises no event.
  ''' </summary>
  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Due date for the citation costs and fine", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DueDate")> _
  <System.ComponentModel.Description("Due date for the citation costs and fine")> _
  <System.ComponentModel.Category("Database Fields")> _
  Public Overridable Property DueDate() As Date
    Get
      'return the field
      Return _DueDate
    End Get
    Set(ByVal Value As Date)

      'check to see if anything has changed
      If _DueDate <> Value Then

        'notify property value is about to be changed
        ValueChanged("DueDate", _DueDate, Value)

        'store property value
        _DueDate = Value

        'notify property has been changed
        If Not _bSuppressDirty Then RaiseEvent DueDateChanged(Me, System.EventArgs.Empty)
      End If
    End Set
  End Property


  ''' <summary>
  ''' Base disposal runs first, then the cGlobal reference is dropped so this item no longer holds
  ''' it.
  ''' </summary>
  Protected Overrides Sub Dispose(disposing As Boolean)
    ' Do this to the base class.
    MyBase.Dispose(disposing)

    Me._GlobalClass = Nothing

  End Sub


End Class
