Imports System
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Interfaces
Imports System.Collections.Generic
Imports ElvaRo

''' <summary>
''' <para>Individual Row Class for the tblZipCode Table </para>
''' <para>This table is a master list of ZIP Codes published by the US Postal Service.</para>
''' NOTE: This class cannot be used directly, you must create a derived class
''' </summary>
''' <example>Directly using the base class</example>
''' <remarks>DO NOT CHANGE THIS CLASS, IS [RE]GENERATED EVERY TIME</remarks>
<Serializable()> _
<FENRIZATableInfo("tblZipCode", "Holds a list of Postal ZIP Codes", FENRIZATableInfo.eClassType.Item, _
    FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, _
 SingleClassName:="cZipCode", CollectionClassName:="cZipCodes", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("Holds a list of Postal ZIP Codes - Individual Row Class for the tblZipCode Table")> _
Public MustInherit Class cBaseZipCode
    Inherits FENRIZABaseClassItem

#Region "Class Level Variables"

    '*** Object refs to this class' global & parent classes. Could be nothing!!!
    Protected _GlobalClass As cGlobal = Nothing '*** This is the GLOBAL Class for accessing globals and database functions

    '*** Member variables (Columns)
    '*** NOTE: These member variable names match the database table column names, do not change them!
    Protected _ZipCodeID As Integer = 0

    Protected _ZipCode As String = String.Empty

    Protected _City As String = String.Empty

    Protected _State As String = String.Empty

    Protected _CreateByUserID As Integer = 0

    Protected _CreateDate As Date = Date.MinValue

    Protected _ModifyByUserID As Integer = 0

    Protected _ModifyDate As Date = Date.MinValue

#End Region

#Region "Global Class Property"

    ''' <summary>[ Get As cGlobal ]
    ''' Returns the Global Class for this object, or the shared instance if none was supplied
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region "New and Init"

    ''' <summary>
    ''' Class Constructor (by specifying global and DB classes)
    ''' </summary>
    ''' <param name="pDB">Reference to the DB Class</param>
    ''' <param name="pGlobal">Reference to the Global Class</param>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        '*** Set our global and parent class pointers to NOTHING if they are the same as the Shared instances in the globalDTO
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal

        '*** If the pDB variable passed in is different than the globalDTO shared instances (i.e. it is not the shared connection being used, is being 
        ' overloaded to hit a different database, then return the supplied _DB_ variable from the base class constructor
        ' Otherwise use the globalDTO shared instance by returning nothing for _DB_, telling the base class to use the DataBaseShared object
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

        '*** Init the Object
        Init()
    End Sub

    ''' <summary>
    ''' Class Constructor (defaults to the global and DB classes specified in dtoGlobal)
    ''' </summary>
    ''' <remarks>This version of the constructor forces _DB_ and _Globals_ to Nothing, saying use the shared references from dtoGlobal</remarks>
    Public Sub New()
        MyBase.New()

        '*** Init the Object
        Init()
    End Sub

    ''' <summary>
    ''' (re)Sets the class to it's "New" state WITHOUT (!) consulting the database. Essentially wipes out the object.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Init()
        MyBase.Init()

        _HasChildTable = False
    End Sub

#End Region

#Region "Parent Collection Property"

    ''' <summary>[ Get As cZipCodes ]
    ''' Returns the Parent Collection cZipCodes class (containing this item) where this Item is held IF ANY
    ''' </summary>
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentZipCodes() As cZipCodes
        Get
            Return CType(ParentCollection, cZipCodes)
        End Get
    End Property

#End Region

#Region "Primary Key ID Property"

    Public Overrides Property ID() As Integer
        Get
            '*** Return the value
            Return _ZipCodeID
        End Get
        Set(value As Integer)
            '*** Set the value
            _ZipCodeID = value
        End Set
    End Property

#End Region

#Region "Field Change Events"

    '*** Create a public event on the class that can be subscribed to listen for changes to the value

    <System.ComponentModel.Description("Event fired when the value in the ""ZipCodeID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ZipCodeIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""ZipCode"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ZipCodeChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""City"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CityChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""State"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event StateChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

#End Region

#Region "Column/Field Properties"

    '''<summary>
    ''' The primary key specifying a unique entry in tblZipCode. <pk />
    '''</summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="The primary key specifying a unique entry in tblZipCode.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ZipCodeID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The primary key specifying a unique entry in tblZipCode.")> _
    Public Overridable Property ZipCodeID() As Integer
        Get
            '*** Return the value
            Return _ZipCodeID
        End Get
        Set(value As Integer)
            If _ZipCodeID <> value Then
                '*** Trigger the OnPropertyChanged handlers
                ValueChanged("ZipCodeID", _ZipCodeID, value)
                '*** Set the value
                _ZipCodeID = value

                '*** Fire the appropriate field changed event (IF NOT SUPPRESSED    
                If _bSuppressDirty = False Then RaiseEvent ZipCodeIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    '''<summary>
    ''' USPS zip code. 
    '''</summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="USPS zip code.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ZipCode")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("USPS zip code.")> _
    Public Overridable Property ZipCode() As String
        Get
            '*** Return the value
            Return _ZipCode
        End Get
        Set(value As String)
            'FENRIZA Point Generated Code
            If _ZipCode <> value Then
                '*** Check to make sure the value is not longer than the database field. If it is, raise an error
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)

                '*** Trigger the OnPropertyChanged handlers
                ValueChanged("ZipCode", _ZipCode, value)
                '*** Set the value (trimmed)
                _ZipCode = value.Trim

                '*** Fire the appropriate field changed event (IF NOT SUPPRESSED    
                If _bSuppressDirty = False Then RaiseEvent ZipCodeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    '''<summary>
    ''' The City that matches the value in the ZipCode field. 
    '''</summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The City that matches the value in the ZipCode field.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="City")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The City that matches the value in the ZipCode field.")> _
    Public Overridable Property City() As String
        Get
            '*** Return the value
            Return _City
        End Get
        Set(value As String)
            'FENRIZA Point Generated Code
            If _City <> value Then
                '*** Check to make sure the value is not longer than the database field. If it is, raise an error
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)

                '*** Trigger the OnPropertyChanged handlers
                ValueChanged("City", _City, value)
                '*** Set the value (trimmed)
                _City = value.Trim

                '*** Fire the appropriate field changed event (IF NOT SUPPRESSED    
                If _bSuppressDirty = False Then RaiseEvent CityChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    '''<summary>
    ''' The State that matches the City and ZipCode combination. 
    '''</summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The State that matches the City and ZipCode combination.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="State")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("The State that matches the City and ZipCode combination.")> _
    Public Overridable Property State() As String
        Get
            '*** Return the value
            Return _State
        End Get
        Set(value As String)
            'FENRIZA Point Generated Code
            If _State <> value Then
                '*** Check to make sure the value is not longer than the database field. If it is, raise an error
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)

                '*** Trigger the OnPropertyChanged handlers
                ValueChanged("State", _State, value)
                '*** Set the value (trimmed)
                _State = value.Trim

                '*** Fire the appropriate field changed event (IF NOT SUPPRESSED    
                If _bSuppressDirty = False Then RaiseEvent StateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    '''<summary>
    ''' Stores the original user that created the entry. 
    '''</summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Stores the original user that created the entry.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Stores the original user that created the entry.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            '*** Return the value
            Return _CreateByUserID
        End Get
        Set(value As Integer)
            If _CreateByUserID <> value Then
                '*** Trigger the OnPropertyChanged handlers
                ValueChanged("CreateByUserID", _CreateByUserID, value)
                '*** Set the value
                _CreateByUserID = value

                '*** Fire the appropriate field changed event (IF NOT SUPPRESSED    
                If _bSuppressDirty = False Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    '''<summary>
    ''' Stores the data when the original user created the entry. 
    '''</summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Stores the data when the original user created the entry.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Stores the data when the original user created the entry.")> _
    Public Overridable Property CreateDate() As Date
        Get
            '*** Return the value
            Return _CreateDate
        End Get
        Set(value As Date)
            If _CreateDate <> value Then
                '*** Trigger the OnPropertyChanged handlers
                ValueChanged("CreateDate", _CreateDate, value)
                '*** Set the value
                _CreateDate = value

                '*** Fire the appropriate field changed event (IF NOT SUPPRESSED    
                If _bSuppressDirty = False Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    '''<summary>
    ''' Stores the last user to modify the entry. 
    '''</summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Stores the last user to modify the entry.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Stores the last user to modify the entry.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            '*** Return the value
            Return _ModifyByUserID
        End Get
        Set(value As Integer)
            If _ModifyByUserID <> value Then
                '*** Trigger the OnPropertyChanged handlers
                ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                '*** Set the value
                _ModifyByUserID = value

                '*** Fire the appropriate field changed event (IF NOT SUPPRESSED    
                If _bSuppressDirty = False Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    '''<summary>
    ''' Stores the data the last user modified this entry. 
    '''</summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Stores the data the last user modified this entry.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <System.ComponentModel.Category("Database Fields")> _
    <System.ComponentModel.Description("Stores the data the last user modified this entry.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            '*** Return the value
            Return _ModifyDate
        End Get
        Set(value As Date)
            If _ModifyDate <> value Then
                '*** Trigger the OnPropertyChanged handlers
                ValueChanged("ModifyDate", _ModifyDate, value)
                '*** Set the value
                _ModifyDate = value

                '*** Fire the appropriate field changed event (IF NOT SUPPRESSED    
                If _bSuppressDirty = False Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region "Dispose"

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        _GlobalClass = Nothing
    End Sub

#End Region

End Class 'Row Class
