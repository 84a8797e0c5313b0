' Defines the base collection for tblMotionResult rows, typed over cMotionResult through
' FENRIZABaseClassCollection. It carries only the cGlobal and database selection that the row
' classes also use. The constructor keeps each one only when it is non-null and distinct from the
' shared instance, and GlobalClass falls back to GlobalsShared. Init runs last in both
' constructors, and Dispose drops the held cGlobal after base disposal.
#Region " Option Statements "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

#Region " Imports "

Imports FENRIZA
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.FENRIZABaseClassCollection
Imports FENRIZA.SharedRemoting.FENRIZADataBase
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Data.Common
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.PTGCSType

#End Region

#Region " cBaseMotionResults Auto Generated Base Class "

'**********************************************************************************
'* Do not add any code to this class!!
'*
'* This class is generated once. All improvements or changes should be done at
'* the cMotionResult class level (which inherits from this class).
'**********************************************************************************

<Serializable(), _
 FENRIZATableInfoAttribute("tblMotionResult", "Stores info for the results of a motion", FENRIZATableInfoAttribute.eClassType.Normal, _
                       FENRIZATableInfoAttribute.eCollectionOrItem.Collection, _
                       SingleClassName:="cMotionResult", CollectionClassName:="cMotionResults", _
                       IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False, ExcludeAudit:=False, ExcludeModify:=False), _
 DescriptionAttribute("Collection of cMotionResult objects for tblMotionResult Table - Stores info for the results of a motion")> _
Public MustInherit Class cBaseMotionResults
    Inherits FENRIZABaseClassCollection(Of cMotionResult)

    ''' <summary>
    ''' Nothing here means the shared cGlobal is in use.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    <BrowsableAttribute(False)> _
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Base construction with pDB comes first. pGlobal and pDB are then kept only when non-null and
    ''' not the shared instances, and Init runs after both so it sees them.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If

        Me.Init()
    End Sub

    ''' <summary>
    ''' Sets no cGlobal or database, so GlobalClass resolves to GlobalsShared.
    ''' </summary>
    Public Sub New()
        Me.Init()
    End Sub

    #Region " Common Properties and Methods "

    ''' <summary>
    ''' Once this has run, GlobalClass returns GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        Me._GlobalClass = Nothing
    End Sub

    #End Region

End Class

#End Region
