Imports System
Imports FENRIZA
Imports FENRIZA.SharedRemoting.Bases
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Serial
Imports FENRIZA.SharedRemoting.FENRIZAExcelWriter
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Interfaces
Imports System.Collections.ObjectModel

'=============================================================================
'*****************************************************************************
'=============================================================================

'''<summary>
'''A Collection of Links Booked Courts to Court Dates -  the cBooledCourt Base Collection Class 
'''</summary>
<System.Serializable(), _
FENRIZATableInfo("tblBookedCourts", "Links Booked Courts to Court Dates", FENRIZATableInfo.eClassType.Item, FENRIZATableInfo.eCollectionOrItem.Collection, , , "cBooledCourt", "cBooledCourts", , , , , , )> _
<System.ComponentModel.Category("Foreign Parents Collection")> _
<System.ComponentModel.Description("The cBooledCourt Base Collection Class  - A Collection of Links Booked Courts to Court Dates - Contains the cBooledCourt Items.")> _
Public MustInherit Class cBaseBooledCourts
    Inherits FENRIZACollectionClass(Of cBooledCourt)
    Implements IPTGCollectionBase

#Region "Collection Class Property Pointer"
    ''' <summary>
    ''' Stays Nothing unless the constructor received a cGlobal other than Global_ClassParent.
    ''' GlobalClass supplies the fallback.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Pointer back to the class that is the parent of this collection.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If (_GlobalClass IsNot Nothing) Then
                Return (_GlobalClass)
            End If

            Return (Global_ClassParent)
        End Get
    End Property
#End Region

#Region "Constructors"
    '''<summary>
    '''This creates a new instance of the cBooledCourt class passing it the Parent Collection pointer and the ID to retrieve.
    '''</summary>
    '''<param name="pGlobal">The Parent Collection class used when instancing the class. Must be the Global Database Parent Class Type to use.</param>
    Public Sub New(ByVal pGlobal As cGlobal)
        MyBase.New(pGlobal)

        ' pGlobal already went to MyBase.New. It is kept here only when it is non-null and not the
        ' shared Global_ClassParent.
        If ((pGlobal IsNot Nothing) AndAlso (Not CType(pGlobal, Object) Is CType(Global_ClassParent, Object))) Then
            _GlobalClass = pGlobal
        End If
    End Sub
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "Collection Class Property"
    '''<summary>
    '''Returns a cBooledCourt class instance from the collection of cBooledCourts.(By ID)
    ''' </summary>
    ''' <value></value>
    ''' <returns>Returns an instance of the one cBooledCourt based on the ID passed in.</returns>
    ''' <remarks>Returns an instance of the one cBooledCourt class based on the ID passed in.</remarks>
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property BooledCourt(ByVal ID As Integer) As cBooledCourt
        Get
            Return (Find(ID))
        End Get
    End Property
    ''' <summary>
    ''' Same linear search as FindByCourtDateID. When several items share a CourtDateID, the first
    ''' in collection order wins. Returns Nothing if none match.
    ''' </summary>
    Public Overridable Function BookedCourt(ByVal CourtDateID As Integer) As cBooledCourt
        For Each oItem As cBooledCourt In MyBase.Collection
            If (oItem.CourtDateID = CourtDateID) Then
                Return (oItem)
            End If
        Next oItem
        Return (Nothing)
    End Function
#End Region

#Region "Find and Find Add Functions"

    <System.ComponentModel.Description("This finds the instance of the cBooledCourt class in the 'already in memory' Collection of cBooledCourts.")> _
       Public Function FindByCourtDateID(ByVal CourtDateID As Integer) As cBooledCourt
        ' Scans only items already loaded; no database query. Returns the first match, or Nothing.
        For Each oItem As cBooledCourt In MyBase.Collection
            If (oItem.CourtDateID = CourtDateID) Then
                Return (oItem)
            End If
        Next oItem
        Return (Nothing)
    End Function

    <System.ComponentModel.Description("This finds the instance of the cBooledCourt class in the 'already in memory' Collection of cBooledCourts.")> _
    Public Function FindByBookedCourtID(ByVal BookedCourtID As Integer) As cBooledCourt
        ' Scans loaded items only. Items not yet saved keep BookedCourtsID 0, so searching for 0
        ' returns the first of them.
        For Each oItem As cBooledCourt In MyBase.Collection
            If (oItem.BookedCourtsID = BookedCourtID) Then
                Return (oItem)
            End If
        Next oItem
        Return (Nothing)
    End Function
#End Region

End Class
