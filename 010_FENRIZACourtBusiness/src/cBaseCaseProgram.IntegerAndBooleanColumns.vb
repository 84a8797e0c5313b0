Imports System.Data.SqlClient
Imports FENRIZA.Core.FENRIZABaseClass

Partial Public MustInherit Class cBaseCaseProgram
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region "Public Properties"

    ''' <summary>
    ''' DBColumn binds this property to column "Integer4" as DbType.Int32, native int, MaxLength
    ''' 4. The setter passes the same name to ValueChanged as a literal, so a rename must change
    ''' the property, ColumnName and that literal together. Any Int32 from -2,147,483,648 to
    ''' 2,147,483,647 fits an int column, so the setter needs no range check. Obsolete has no
    ''' error flag, so each use of Integer4 is a compiler warning, not a build failure.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer4")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Integer4() As Int32
        Get
            Return _Integer4
        End Get
        Set(ByVal value As Int32)

            ' This inequality guard turns an assignment of the current value into a no-op.
            ' ValueChanged is not called and Integer4Changed is not raised, so writing
            ' identical data back leaves no trace. Without the guard, even setting 7 over 7
            ' would be reported as a change.
            If _Integer4 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Integer4", _Integer4, value)

                ' The field must be written only after ValueChanged has read it. That call
                ' gets the old value from _Integer4 and the new one from value. If these two
                ' steps are swapped, ValueChanged would receive the new value twice:
                ' ("Integer4", 9, 9) instead of ("Integer4", 3, 9).
                _Integer4 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    ' The event is raised after the field is written, so a handler that reads
                    ' Integer4 already sees the new value. EventArgs.Empty carries neither the
                    ' old nor the new value, so handlers must read the property.
                    ' _bSuppressDirty silences only this event; the value is still stored and
                    ' ValueChanged still runs. The event is raised synchronously. If a handler
                    ' throws, the exception leaves the setter with the field already changed
                    ' and ValueChanged already called, and neither is undone. With no
                    ' subscribers, RaiseEvent does nothing.
                    RaiseEvent Integer4Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer5")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Integer5() As Int32
        Get
            Return _Integer5
        End Get
        Set(ByVal value As Int32)

            If _Integer5 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Integer5", _Integer5, value)

                _Integer5 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Integer5Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer6")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Integer6() As Int32
        Get
            Return _Integer6
        End Get
        Set(ByVal value As Int32)

            If _Integer6 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Integer6", _Integer6, value)

                _Integer6 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Integer6Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer7")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Integer7() As Int32
        Get
            Return _Integer7
        End Get
        Set(ByVal value As Int32)

            If _Integer7 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Integer7", _Integer7, value)

                _Integer7 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Integer7Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer8")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Integer8() As Int32
        Get
            Return _Integer8
        End Get
        Set(ByVal value As Int32)

            If _Integer8 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Integer8", _Integer8, value)

                _Integer8 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Integer8Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer9")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Integer9() As Int32
        Get
            Return _Integer9
        End Get
        Set(ByVal value As Int32)

            If _Integer9 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Integer9", _Integer9, value)

                _Integer9 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Integer9Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer10")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Integer10() As Int32
        Get
            Return _Integer10
        End Get
        Set(ByVal value As Int32)

            If _Integer10 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Integer10", _Integer10, value)

                _Integer10 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Integer10Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer11")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Integer11() As Int32
        Get
            Return _Integer11
        End Get
        Set(ByVal value As Int32)

            If _Integer11 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Integer11", _Integer11, value)

                _Integer11 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Integer11Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer12")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Integer12() As Int32
        Get
            Return _Integer12
        End Get
        Set(ByVal value As Int32)

            If _Integer12 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Integer12", _Integer12, value)

                _Integer12 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Integer12Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer13")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Integer13() As Int32
        Get
            Return _Integer13
        End Get
        Set(ByVal value As Int32)

            If _Integer13 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Integer13", _Integer13, value)

                _Integer13 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Integer13Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer14")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Integer14() As Int32
        Get
            Return _Integer14
        End Get
        Set(ByVal value As Int32)

            If _Integer14 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Integer14", _Integer14, value)

                _Integer14 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Integer14Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer15")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Integer15() As Int32
        Get
            Return _Integer15
        End Get
        Set(ByVal value As Int32)

            If _Integer15 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Integer15", _Integer15, value)

                _Integer15 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Integer15Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer16")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Integer16() As Int32
        Get
            Return _Integer16
        End Get
        Set(ByVal value As Int32)

            If _Integer16 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Integer16", _Integer16, value)

                _Integer16 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Integer16Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer17")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Integer17() As Int32
        Get
            Return _Integer17
        End Get
        Set(ByVal value As Int32)

            If _Integer17 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Integer17", _Integer17, value)

                _Integer17 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Integer17Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer18")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Integer18() As Int32
        Get
            Return _Integer18
        End Get
        Set(ByVal value As Int32)

            If _Integer18 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Integer18", _Integer18, value)

                _Integer18 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Integer18Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer19")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Integer19() As Int32
        Get
            Return _Integer19
        End Get
        Set(ByVal value As Int32)

            If _Integer19 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Integer19", _Integer19, value)

                _Integer19 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Integer19Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Integer20")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Integer20() As Int32
        Get
            Return _Integer20
        End Get
        Set(ByVal value As Int32)

            If _Integer20 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Integer20", _Integer20, value)

                _Integer20 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Integer20Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    ''' <summary>
    ''' Bit column with MaxLength 1. Apart from the type and this mapping, Boolean1 keeps the
    ''' same order and suppression rules as Integer4.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Boolean1")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Boolean1() As Boolean
        Get
            Return _Boolean1
        End Get
        Set(ByVal value As Boolean)

            ' For a Boolean, passing this guard always means the flag flipped. ValueChanged
            ' therefore only ever sees (False, True) or (True, False). Setting True on a
            ' property that is already True reports nothing.
            If _Boolean1 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Boolean1", _Boolean1, value)

                ' The same rule applies as for the integer columns: ValueChanged must read
                ' _Boolean1 before this write, or it gets the new flag as the old one too.
                _Boolean1 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    ' Raised after the write, so handlers read the new flag through Boolean1.
                    ' _bSuppressDirty suppresses only this event; the flag and the
                    ' ValueChanged call stay in effect.
                    RaiseEvent Boolean1Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Boolean2")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Boolean2() As Boolean
        Get
            Return _Boolean2
        End Get
        Set(ByVal value As Boolean)

            If _Boolean2 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Boolean2", _Boolean2, value)

                _Boolean2 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Boolean2Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Boolean3")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Boolean3() As Boolean
        Get
            Return _Boolean3
        End Get
        Set(ByVal value As Boolean)

            If _Boolean3 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Boolean3", _Boolean3, value)

                _Boolean3 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Boolean3Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Boolean4")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Boolean4() As Boolean
        Get
            Return _Boolean4
        End Get
        Set(ByVal value As Boolean)

            If _Boolean4 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Boolean4", _Boolean4, value)

                _Boolean4 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Boolean4Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Boolean5")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Boolean5() As Boolean
        Get
            Return _Boolean5
        End Get
        Set(ByVal value As Boolean)

            If _Boolean5 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Boolean5", _Boolean5, value)

                _Boolean5 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Boolean5Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Boolean6")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Boolean6() As Boolean
        Get
            Return _Boolean6
        End Get
        Set(ByVal value As Boolean)

            If _Boolean6 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Boolean6", _Boolean6, value)

                _Boolean6 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Boolean6Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Boolean7")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Boolean7() As Boolean
        Get
            Return _Boolean7
        End Get
        Set(ByVal value As Boolean)

            If _Boolean7 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Boolean7", _Boolean7, value)

                _Boolean7 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Boolean7Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Boolean8")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Boolean8() As Boolean
        Get
            Return _Boolean8
        End Get
        Set(ByVal value As Boolean)

            If _Boolean8 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Boolean8", _Boolean8, value)

                _Boolean8 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Boolean8Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Boolean9")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Boolean9() As Boolean
        Get
            Return _Boolean9
        End Get
        Set(ByVal value As Boolean)

            If _Boolean9 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Boolean9", _Boolean9, value)

                _Boolean9 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Boolean9Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Boolean10")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Boolean10() As Boolean
        Get
            Return _Boolean10
        End Get
        Set(ByVal value As Boolean)

            If _Boolean10 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Boolean10", _Boolean10, value)

                _Boolean10 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Boolean10Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Boolean11")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Boolean11() As Boolean
        Get
            Return _Boolean11
        End Get
        Set(ByVal value As Boolean)

            If _Boolean11 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Boolean11", _Boolean11, value)

                _Boolean11 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Boolean11Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Boolean12")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Boolean12() As Boolean
        Get
            Return _Boolean12
        End Get
        Set(ByVal value As Boolean)

            If _Boolean12 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Boolean12", _Boolean12, value)

                _Boolean12 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Boolean12Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Boolean13")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Boolean13() As Boolean
        Get
            Return _Boolean13
        End Get
        Set(ByVal value As Boolean)

            If _Boolean13 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Boolean13", _Boolean13, value)

                _Boolean13 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Boolean13Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Boolean14")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Boolean14() As Boolean
        Get
            Return _Boolean14
        End Get
        Set(ByVal value As Boolean)

            If _Boolean14 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Boolean14", _Boolean14, value)

                _Boolean14 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Boolean14Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Boolean15")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Boolean15() As Boolean
        Get
            Return _Boolean15
        End Get
        Set(ByVal value As Boolean)

            If _Boolean15 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Boolean15", _Boolean15, value)

                _Boolean15 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Boolean15Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Boolean16")>
    <System.ComponentModel.Category("Database Fields")>
    <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")>
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
    Public Overridable Property Boolean16() As Boolean
        Get
            Return _Boolean16
        End Get
        Set(ByVal value As Boolean)

            If _Boolean16 <> value Then
                ' make sure in case the value is final we raise then changing event
                ValueChanged("Boolean16", _Boolean16, value)

                _Boolean16 = value

                ' if sub class and not suspended then raise event.
                If Not _bSuppressDirty Then
                    RaiseEvent Boolean16Changed(Me, EventArgs.Empty)
                End If

            End If
        End Set
    End Property


#End Region

End Class
