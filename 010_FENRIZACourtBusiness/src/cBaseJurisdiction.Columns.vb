Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo

''' <summary>
''' Further columns of tblJurisdiction: the jurisdiction numbers the jail and e-citation feeds use for it, and the county branch their cases go to.
''' </summary>
Partial Public MustInherit Class cBaseJurisdiction

    ''' <summary>
    ''' Holds String.Empty until set, and the setter's length check keeps any value it stores at 255
    ''' characters or fewer.
    ''' </summary>
    Protected _JailMap As String = String.Empty
    Protected _eCitationMap As String = String.Empty
    Protected _DefaultCountyBranchID As Integer = 0

    ''' <summary>Event fired when the value in the "JailMap" field changes.</summary>
    Public Event JailMapChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="JailMap", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="JailMap")> _
    Public Overridable Property JailMap() As String
        Get
            Return _JailMap
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing and String.Empty as equal, so assigning Nothing
            ' to an empty JailMap is not a change: nothing is validated, nothing goes to
            ' ValueChanged, no event is raised, and the field stays String.Empty.
            If _JailMap <> Value Then
                ' The check runs before ValueChanged and the assignment, so an over-long value
                ' leaves the field exactly as it was; 255 characters pass and 256 throw. Nothing
                ' skips the check and, over a non-empty value, is stored as Nothing.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' Called while the field still holds the old value, so it receives both the old
                ' and the new value.
                Me.ValueChanged("JailMap", _JailMap, Value)
                _JailMap = Value
                ' When _bSuppressDirty is set, only the event is skipped; the store and the
                ' ValueChanged call have already happened.
                If Not Me._bSuppressDirty Then
                    RaiseEvent JailMapChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "eCitationMap" field changes.</summary>
    Public Event eCitationMapChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="eCitationMap", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="eCitationMap")> _
    Public Overridable Property eCitationMap() As String
        Get
            Return _eCitationMap
        End Get
        Set(ByVal Value As String)
            If _eCitationMap <> Value Then
                ' Same 255-character limit as JailMap, and the throw comes before any state
                ' changes, so a caller that catches it keeps the previous eCitationMap.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("eCitationMap", _eCitationMap, Value)
                _eCitationMap = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent eCitationMapChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DefaultCountyBranchID" field changes.</summary>
    Public Event DefaultCountyBranchIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="DefaultCountyBranchID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DefaultCountyBranchID")> _
    Public Overridable Property DefaultCountyBranchID() As Integer
        Get
            Return _DefaultCountyBranchID
        End Get
        Set(ByVal Value As Integer)
            ' The field starts at 0, so on a fresh instance assigning 0 calls nothing and raises
            ' nothing. Assigning 7 calls ValueChanged with 0 and 7, stores 7, and raises the event
            ' unless suppressed.
            If _DefaultCountyBranchID <> Value Then
                Me.ValueChanged("DefaultCountyBranchID", _DefaultCountyBranchID, Value)
                _DefaultCountyBranchID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DefaultCountyBranchIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

End Class
