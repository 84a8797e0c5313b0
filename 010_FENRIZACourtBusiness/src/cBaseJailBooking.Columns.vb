Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo

''' <summary>
''' Further column of tblJailBooking, in the style of the other cBaseJailBooking piece.
''' </summary>
Partial Public MustInherit Class cBaseJailBooking

    Protected _CreateDate As Date = Date.MinValue

    ''' <summary>Event fired when the value in the "CreateDate" field changes.</summary>
    Public Event CreateDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="CreateDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            If _CreateDate <> Value Then
                Me.ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

End Class
