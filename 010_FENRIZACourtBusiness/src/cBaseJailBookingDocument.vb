' Represents one row of the tblJailBookingDocument table as an abstract item class, keeping each
' column in a protected backing field that is exposed through an overridable property. Attributes
' on each property describe its column to the data layer. Every setter follows the same order: it
' exits when the value is unchanged, cleans and length-checks strings, passes the field name with
' the old and new values to ValueChanged, stores the value, and then raises that field's change
' event unless _bSuppressDirty is set. Both constructors end in Init. A per-instance database and
' globals object can stand in for the shared ones; GlobalClass falls back to GlobalsShared, and
' Dispose clears the local globals reference.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' The table metadata names cJailBookingDocument and cJailBookingDocuments as the item and
''' collection classes; ParentJailBookingDocuments depends on the parent collection actually being
''' of that collection type.
''' </summary>
<Serializable()>
<FENRIZATableInfo("tblJailBookingDocument", "(tblJailBookingDocument table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cJailBookingDocument", CollectionClassName:="cJailBookingDocuments", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)>
<Category("Foreign Parents")>
<Description("(tblJailBookingDocument table has no MS_Description Extended Property) - Individual Row Class for the tblJailBookingDocument Table")>
Public MustInherit Class cBaseJailBookingDocument
    Inherits FENRIZABaseClassItem

#Region "Variables"

    ''' <summary>
    ''' Stays Nothing when the constructor receives Nothing or GlobalsShared itself, so only a
    ''' distinct globals object is ever held here; GlobalClass resolves the Nothing case.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backs both ID and JailBookingDocumentID; writing through ID skips ValueChanged and the
    ''' change event, while JailBookingDocumentID goes through change tracking.
    ''' </summary>
    Protected _JailBookingDocumentID As Integer = 0
    Protected _JailBookingID As Integer = 0
    Protected _DocketCode As String = String.Empty
    Protected _Description As String = String.Empty
    ''' <summary>
    ''' Date = Nothing gives the default Date value (Date.MinValue), not a database null, so
    ''' assigning that same value to an unset date property exits early and reports nothing.
    ''' </summary>
    Protected _DocumentDate As Date = Nothing
    Protected _Extension As String = String.Empty
    Protected _HideFromCourtDocuments As Boolean = False
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Nothing

#End Region

#Region "Constructors"

    ''' <summary>
    ''' The database is handed to the base constructor, and the globals object is kept only if it
    ''' differs from the shared one.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' Assigns _DB_ again after MyBase.New(pDB), but only for a non-null database that is not
        ' DataBaseShared; for Nothing or the shared database, _DB_ keeps whatever the base
        ' constructor left there.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If

        ' Init is overridable, so a derived override runs here before the derived constructor's
        ' own body and must not depend on fields that body sets.
        Call Init()
    End Sub

    ''' <summary>
    ''' Sets no database and no globals object, so GlobalClass returns GlobalsShared unless a
    ''' derived class assigns _GlobalClass.
    ''' </summary>
    Public Sub New()
        Call Init()
    End Sub

    Public Overrides Sub Init()
        MyBase.Init()
        ' Set after MyBase.Init so that it overrides whatever the base assigns; this row type has
        ' no child table.
        _HasChildTable = False
    End Sub

#End Region

#Region "Public Properties"

    ' Returns the shared Globals Class if the local global is not set.
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

    <Browsable(False), Bindable(False), ListBindable(False), Description("Parent Type Collection, if Available")>
    Public Overridable ReadOnly Property ParentJailBookingDocuments() As cJailBookingDocuments
        Get
            ' DirectCast returns Nothing when ParentCollection is Nothing, and throws
            ' InvalidCastException if the parent is some other collection type.
            Return DirectCast(ParentCollection, cJailBookingDocuments)
        End Get
    End Property

#End Region

#Region "Coded Properties"

    ''' <summary>
    ''' Reads and writes the same field as JailBookingDocumentID, but the setter raises no event and
    ''' does not call ValueChanged.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _JailBookingDocumentID
        End Get
        Set(ByVal value As Integer)
            _JailBookingDocumentID = value
        End Set
    End Property

#End Region

#Region "Events"

#Region " "

    <Description("Event fired when the value in the ""JailBookingDocumentID"" property changes."), Category("Field Change Events")>
    Public Event JailBookingDocumentIDChanged As EventHandler

#End Region

#Region " "

    <Description("Event fired when the value in the ""JailBookingID"" property changes."), Category("Field Change Events")>
    Public Event JailBookingIDChanged As EventHandler

#End Region

#Region " "

    <Description("Event fired when the value in the ""DocketCode"" property changes."), Category("Field Change Events")>
    Public Event DocketCodeChanged As EventHandler

#End Region

#Region " "

    <Description("Event fired when the value in the ""Description"" property changes."), Category("Field Change Events")>
    Public Event DescriptionChanged As EventHandler

#End Region

#Region " "

    <Description("Event fired when the value in the ""DocumentDate"" property changes."), Category("Field Change Events")>
    Public Event DocumentDateChanged As EventHandler

#End Region

#Region " "

    <Description("Event fired when the value in the ""ImageBlob"" property changes."), Category("Field Change Events")>
    Public Event ImageBlobChanged As EventHandler

#End Region

#Region " "

    <Description("Event fired when the value in the ""Extension"" property changes."), Category("Field Change Events")>
    Public Event ExtensionChanged As EventHandler

#End Region

#Region " "

    <Description("Event fired when the value in the ""HideFromCourtDocuments"" property changes."), Category("Field Change Events")>
    Public Event HideFromCourtDocumentsChanged As EventHandler

#End Region

#Region " "

    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")>
    Public Event CreateByUserIDChanged As EventHandler

#End Region

#Region " "

    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")>
    Public Event CreateDateChanged As EventHandler

#End Region

#Region " "

    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")>
    Public Event ModifyByUserIDChanged As EventHandler

#End Region

#Region " "

    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")>
    Public Event ModifyDateChanged As EventHandler

#End Region

#End Region

#Region "Properties"

    <Description("Primary Key")>
    <Category("Database Fields")>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="JailBookingDocumentID")>
    Public Overridable Property JailBookingDocumentID() As Integer
        Get
            Return _JailBookingDocumentID
        End Get
        Set(ByVal value As Integer)
            ' Equal values leave without calling ValueChanged or raising the event, so
            ' re-assigning the current key records no change.
            If _JailBookingDocumentID = value Then Exit Property
            ' Called before the field is overwritten so that the tracker still receives the
            ' previous value.
            Call ValueChanged("JailBookingDocumentID", _JailBookingDocumentID, value)

            _JailBookingDocumentID = value

            ' _bSuppressDirty gates only the event; ValueChanged has already run above regardless
            ' of its value.
            If Not _bSuppressDirty Then
                RaiseEvent JailBookingDocumentIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Foreign Key to tblJailBooking")>
    <Category("Database Fields")>
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="Foreign Key to tblJailBooking", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="JailBookingID")>
    Public Overridable Property JailBookingID() As Integer
        Get
            Return _JailBookingID
        End Get
        Set(ByVal value As Integer)
            If _JailBookingID = value Then Exit Property
            Call ValueChanged("JailBookingID", _JailBookingID, value)

            _JailBookingID = value

            If Not _bSuppressDirty Then
                RaiseEvent JailBookingIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("DocketCode to use for this Document")>
    <Category("Database Fields")>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="DocketCode to use for this Document", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DocketCode")>
    Public Overridable Property DocketCode() As String
        Get
            Return _DocketCode
        End Get
        Set(ByVal value As String)
            ' VB string equality treats Nothing and "" as equal, so assigning Nothing to an empty
            ' code exits here; the check runs before trimming, so " A1" against a stored "A1" is
            ' not equal and continues.
            If _DocketCode = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' The length is checked before trimming: a 255-character code plus one trailing space
            ' (256) throws, even though the trimmed value would fit.
            If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
            Call ValueChanged("DocketCode", _DocketCode, value)

            ' ValueChanged received the untrimmed value, but the trimmed one is stored; for
            ' example, " A1 " is reported as " A1 " and stored as "A1".
            _DocketCode = value.Trim

            If Not _bSuppressDirty Then
                RaiseEvent DocketCodeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Description for this Document")>
    <Category("Database Fields")>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Description for this Document", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Description")>
    Public Overridable Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            ' The same rules as DocketCode apply here: Nothing equals "", and comparison happens
            ' before trimming.
            If _Description = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' The 255-character limit applies to the raw value, leading and trailing spaces
            ' included.
            If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
            Call ValueChanged("Description", _Description, value)

            ' The stored description is trimmed, while the value passed to ValueChanged is not.
            _Description = value.Trim

            If Not _bSuppressDirty Then
                RaiseEvent DescriptionChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Date for this Document")>
    <Category("Database Fields")>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date for this Document", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DocumentDate")>
    Public Overridable Property DocumentDate() As Date
        Get
            Return _DocumentDate
        End Get
        Set(ByVal value As Date)
            ' Date equality compares the full date and time, so the same day with a different time
            ' counts as a change.
            If _DocumentDate = value Then Exit Property
            Call ValueChanged("DocumentDate", _DocumentDate, value)

            _DocumentDate = value

            If Not _bSuppressDirty Then
                RaiseEvent DocumentDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("File extension of document.")>
    <Category("Database Fields")>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="File extension of document.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Extension")>
    Public Overridable Property [Extension]() As String
        Get
            Return _Extension
        End Get
        Set(ByVal value As String)
            ' The extension follows the string pattern above, with a 100-character limit instead
            ' of 255.
            If _Extension = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' A value of 101 characters throws MaxLengthExceededException even if trimming would
            ' bring it down to 100 or fewer.
            If value.Length > 100 Then Throw New MaxLengthExceededException(value, 100, GetTableName(), System.Reflection.MethodBase.GetCurrentMethod.Name)
            Call ValueChanged("Extension", _Extension, value)

            ' Stored trimmed, so " .pdf " becomes ".pdf".
            _Extension = value.Trim

            If Not _bSuppressDirty Then
                RaiseEvent ExtensionChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("HideFromCourtDocuments")>
    <Category("Database Fields")>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="HideFromCourtDocuments", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="HideFromCourtDocuments")>
    Public Overridable Property HideFromCourtDocuments() As Boolean
        Get
            Return _HideFromCourtDocuments
        End Get
        Set(ByVal value As Boolean)
            ' Only a real flip between True and False reaches ValueChanged and the event.
            If _HideFromCourtDocuments = value Then Exit Property
            Call ValueChanged("HideFromCourtDocuments", _HideFromCourtDocuments, value)

            _HideFromCourtDocuments = value

            If Not _bSuppressDirty Then
                RaiseEvent HideFromCourtDocumentsChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column default ((0)) matches the field's initial value of 0.
    ''' </summary>
    <Description("Party ID that created this record")>
    <Category("Database Fields")>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")>
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Integer)
            If _CreateByUserID = value Then Exit Property
            Call ValueChanged("CreateByUserID", _CreateByUserID, value)

            _CreateByUserID = value

            If Not _bSuppressDirty Then
                RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The attribute records the column's server default (getdate()); the in-memory field still
    ''' starts at the default Date value.
    ''' </summary>
    <Description("The date/time this record was created.")>
    <Category("Database Fields")>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")>
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As Date)
            If _CreateDate = value Then Exit Property
            Call ValueChanged("CreateDate", _CreateDate, value)

            _CreateDate = value

            If Not _bSuppressDirty Then
                RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("Party ID that last modified this record.")>
    <Category("Database Fields")>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")>
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Integer)
            If _ModifyByUserID = value Then Exit Property
            Call ValueChanged("ModifyByUserID", _ModifyByUserID, value)

            _ModifyByUserID = value

            If Not _bSuppressDirty Then
                RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <Description("The last date/time this record was modified.")>
    <Category("Database Fields")>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")>
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As Date)
            ' Like CreateDate, this holds the default Date value until it is set, and the database
            ' default is described only in the attribute.
            If _ModifyDate = value Then Exit Property
            Call ValueChanged("ModifyDate", _ModifyDate, value)

            _ModifyDate = value

            If Not _bSuppressDirty Then
                RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' The base disposal runs first, and then the local globals reference is dropped, so afterwards
    ''' GlobalClass resolves to GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
