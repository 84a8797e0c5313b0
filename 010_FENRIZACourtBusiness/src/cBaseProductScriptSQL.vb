Imports FENRIZA.SharedRemoting
Imports System.ComponentModel
Imports System.Reflection
Imports System.Data.SqlClient
''' <summary>
''' Inherited Class for caching a list of cProduct Objects.
''' </summary>
''' <remarks></remarks>
Partial Public Class cBaseProducts
    Inherits SharedRemoting.FENRIZABaseClassList

#Region "Class Global"
    Implements IHaveFENRIZAClassGlobalPointer

    ''' <summary>
    ''' Stays Nothing unless the constructor gets a global other than GlobalsShared. The getter
    ''' then falls back to GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As FENRIZA.Court.Business.cGlobal = Nothing 'Global_Pointer
    <Category("Global Pointer"), Description("Global Pointer.")> _
    Public ReadOnly Property GlobalClass() As FENRIZA.Court.Business.cGlobal
        Get
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return GlobalsShared 'Use Global Stored Shared Pointer.
        End Get
    End Property
    Private ReadOnly Property IHaveFENRIZAClassGlobalPointer_GlobalClass() As Object Implements FENRIZA.SharedRemoting.IHaveFENRIZAClassGlobalPointer.GlobalClass
        Get
            Return GlobalClass
        End Get
    End Property
#End Region

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
        MyBase.New(pDB)
        'Verify and Assign Global.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' Tie into TSQL Utility, Verify the Assignment is Correct.
        If Me.DBUtility IsNot pDB AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs after the global and database are assigned, so both are already set when
        ' it runs.
        Init() 'Init Data.
    End Sub
    Public Sub New()
        MyBase.New()
        Init() 'Init Data.
    End Sub

#Region "Disposable"

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Cleared after the base disposal, so GlobalClass returns GlobalsShared afterwards.
        _GlobalClass = Nothing
    End Sub

#End Region

End Class 'cBaseProducts
