Imports System
Imports System.Collections
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.Xml.Serialization
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Enums
''' <summary>
''' Base Partial-Class to allow a base class to be used while
''' allowing custom user code in a derived class for the 
''' Individual table row class for the tblCase Table.
''' Item Base Class for Item tblCase
''' This Class can be sub-classed to override methods as appropriate
''' This class should be manually sub-classed as cCase to add any required code
''' </summary>
Partial Public MustInherit Class cBaseCase
    Inherits FENRIZABaseClassItem
#Region "Constructors"
    ''' <summary>
    ''' Allows overload for specifying database instance
    ''' </summary>
    ''' <param name="pDB">Database (DB) handle, to use for loading the object.
    ''' <para>This object is added if it does not already exist in the object.</para></param>
    ''' <param name="pGlobal">Global (cGlobal) handle, to use for loading the object.
    ''' <para>This object is added if it does not already exist in the object.</para></param>
    ''' <remarks>All records are inited with the shared instances.
    ''' <para>Specifying an instance overrides the shared instance.</para></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Only a supplied cGlobal that differs from the shared one is stored. Passing Nothing
        ' or the shared instance leaves _GlobalClass as Nothing, so GlobalClass falls back to
        ' CourtDataLayer.GlobalsShared when read.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        ' The database handle is overridden only for a non-null instance other than
        ' DataBaseShared. Otherwise the handle set up by MyBase.New stays in place.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs after both handles are assigned, so defaults set there see the supplied
        ' instances. An Init override in a derived class runs before that class's own field
        ' initializers and constructor body.
        Init()
    End Sub
    ''' <summary>
    ''' Default Constructor, allows overloading for a specific database instance.
    ''' <para>Use this overload if you need more than one active instance at a time.</para>
    ''' </summary>
    ''' <remarks>Inherits shared instance in MyBase New() call, so Init is for local values.</remarks>
    Public Sub New()
        ' The base constructor picks up the shared instances, so Init only needs to set local
        ' values.
        MyBase.New()
        Init()
    End Sub
#End Region
#Region "Class and Schema Specific Defaults for Field Values"
    ''' <summary>
    ''' Stored at Global Level instead of locally
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Stored at Global Level instead of locally
    ''' </summary>
    Shadows ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The fallback is resolved on every read rather than stored. A record with no own
            ' cGlobal always follows the current shared instance.
            Return If(_GlobalClass, CourtDataLayer.GlobalsShared)
        End Get
    End Property

    ''' <summary>
    ''' Init is overridable and is called from both constructors.
    ''' </summary>
    Public Overrides Sub Init() 'Should assign all defaults
        ' Base defaults are applied first, so the assignments below take precedence over them.
        MyBase.Init()

        ' A case always reports child tables, whichever constructor was used.
        _HasChildTable = True

    End Sub

#End Region
#Region "Parent Collection Properties, if Available"
    ''' <summary>
    ''' Strongly Typed Parent Collection, if available
    ''' </summary>
    ''' <value>Parent Collection, if defined</value>
    ''' <returns>cCases</returns>
    ''' <remarks>Is populated in collection Add() method</remarks>
    <Browsable(False) _
    , ListBindable(False) _
    , Bindable(False) _
    , Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCases() As cCases
        Get
            ' ParentCollection is cast to cCases. This returns Nothing when no collection has
            ' been assigned and fails if it holds another collection type.
            Return CType(ParentCollection, cCases)
        End Get
    End Property
#End Region
#Region "Read/Write Field Properties"


#Region "CaseID - Int32 - Primary Key"
    ''' <summary>
    ''' Identifies which variable holds this value
    ''' </summary>
    ''' <remarks>Allows code to avoid using literals, and make more generic
    ''' <para>Use "ID" in most all code for simplicity</para></remarks>
    Public Overrides Property ID() As Int32
        Get
            ' ID is the generic key used by shared code. For this table it maps to the CaseID
            ' primary key.
            Return _CaseID
        End Get
        Set(ByVal Value As Int32)
            ' The value is assigned as given, with no range check.
            _CaseID = Value
        End Set
    End Property

    ''' <summary>
    ''' Event fired when the value in the "CaseID" property changes.
    ''' </summary>
    <Category("Field Change Events") _
     , Description("Event fired when the value in the ""CaseID"" property changes.")> _
    Public Event CaseIDChanged As EventHandler
#End Region
#Region "CaseNumber - String(20) - WhereClause - DisplayLabel - Uniqueness"
    ''' <summary>
    ''' Event fired when the value in the "CaseNumber" property changes.
    ''' </summary>
    <Category("Field Change Events") _
     , Description("Event fired when the value in the ""CaseNumber"" property changes.")> _
    Public Event CaseNumberChanged As EventHandler
#End Region
#Region "BookingNumber - String(50) - WhereClause"
    ''' <summary>
    ''' Event fired when the value in the "BookingNumber" property changes.
    ''' </summary>
    <Category("Field Change Events") _
     , Description("Event fired when the value in the ""BookingNumber"" property changes.")> _
    Public Event BookingNumberChanged As EventHandler
#End Region
#Region "UniformCaseNumber - String(10) - WhereClause"
    ''' <summary>
    ''' Event fired when the value in the "UniformCaseNumber" property changes.
    ''' </summary>
    <Category("Field Change Events") _
     , Description("Event fired when the value in the ""UniformCaseNumber"" property changes.")> _
    Public Event UniformCaseNumberChanged As EventHandler
#End Region
#Region "FirstPlaintiffID - Int32"
    ''' <summary>
    ''' Event fired when the value in the "FirstPlaintiffID" property changes.
    ''' </summary>
    <Category("Field Change Events") _
     , Description("Event fired when the value in the ""FirstPlaintiffID"" property changes.")> _
    Public Event FirstPlaintiffIDChanged As EventHandler
#End Region
#Region "PlaintiffAttorneyID - Int32"
    ''' <summary>
    ''' Event fired when the value in the "PlaintiffAttorneyID" property changes.
    ''' </summary>
    <Category("Field Change Events") _
     , Description("Event fired when the value in the ""PlaintiffAttorneyID"" property changes.")> _
    Public Event PlaintiffAttorneyIDChanged As EventHandler
#End Region
#Region "FirstDefendantID - Int32"
    ''' <summary>
    ''' Event fired when the value in the "FirstDefendantID" property changes.
    ''' </summary>
    <Category("Field Change Events") _
     , Description("Event fired when the value in the ""FirstDefendantID"" property changes.")> _
    Public Event FirstDefendantIDChanged As EventHandler
#End Region
#Region "DefendantAttorneyID - Int32"
    ''' <summary>
    ''' Event fired when the value in the "DefendantAttorneyID" property changes.
    ''' </summary>
    <Category("Field Change Events") _
     , Description("Event fired when the value in the ""DefendantAttorneyID"" property changes.")> _
    Public Event DefendantAttorneyIDChanged As EventHandler
#End Region
#Region "DivisionID - Int32"
    ''' <summary>
    ''' Event fired when the value in the "DivisionID" property changes.
    ''' </summary>
    <Category("Field Change Events") _
     , Description("Event fired when the value in the ""DivisionID"" property changes.")> _
    Public Event DivisionIDChanged As EventHandler
#End Region
#Region "JudgeID - Int32"
    ''' <summary>
    ''' Event fired when the value in the "JudgeID" property changes.
    ''' </summary>
    <Category("Field Change Events") _
     , Description("Event fired when the value in the ""JudgeID"" property changes.")> _
    Public Event JudgeIDChanged As EventHandler
#End Region
#Region "CaseOpenDate - DateTime - DateSearchable"
    ''' <summary>
    ''' Event fired when the value in the "CaseOpenDate" property changes.
    ''' </summary>
    <Category("Field Change Events") _
     , Description("Event fired when the value in the ""CaseOpenDate"" property changes.")> _
    Public Event CaseOpenDateChanged As EventHandler
#End Region

#End Region

End Class
