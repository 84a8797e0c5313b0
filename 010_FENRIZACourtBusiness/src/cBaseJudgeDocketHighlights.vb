#Region " Imports "
Imports System
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

Imports FENRIZAConstants = CourtConstants

Imports CourtFunctions

#End Region

''' <summary>  Collection of cJudgeDocketHighlight Objects for tblJudgeDocketHighlight Table </summary>
<System.Serializable()> _
<FENRIZATableInfo("tblJudgeDocketHighlight", "Used to Highlight a particular Docket Code's color highlight based a Judge preferences.  (This probably Should not be a global!)", _
    FENRIZATableInfo.eClassType.GlobalClass, FENRIZATableInfo.eCollectionOrItem.Collection, _
    ExcludeAudit:=False, ExcludeModify:=False, _
    SingleClassName:="cJudgeDocketHighlight", CollectionClassName:="cJudgeDocketHighlights", HasGlobalPointer:=True, _
    IsAdminClass:=False, IsSettingsClass:=False)> _
<DescriptionAttribute("Collection of cJudgeDocketHighlight objects for tblJudgeDocketHighlight Table - Used to Highlight a particular Docket Code's color highlight based a Judge preferences.  (This probably Should not be a global!)")> _
Public MustInherit Class cBaseJudgeDocketHighlights
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cJudgeDocketHighlight)

#Region " Class Variables "

    ''' <summary>
    ''' Nothing means "use the shared global"; GlobalClass falls back to
    ''' CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

#End Region

#Region " Properties "

    ''' <summary>  Global Object used by this class, the shared Global Object if none was given </summary>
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

#Region " Constructors "

    ''' <summary>  Normal Constructor used in Derived classes </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' The shared global is treated like none, so the field stays Nothing and GlobalClass keeps
        ' following GlobalsShared.
        If pGlobal Is Nothing OrElse pGlobal Is CourtDataLayer.GlobalsShared Then
            'Do Nothing
        Else
            _GlobalClass = pGlobal
        End If
        ' Only a database other than the shared one is stored in _DB_.
        If pDB Is CourtDataLayer.DataBaseShared OrElse pDB Is Nothing Then
            'Do Nothing
        Else
            _DB_ = pDB
        End If
        Init()
    End Sub

    ''' <summary>  Normal Constructor used in Derived classes </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' No database or global is given, so GlobalClass returns the shared global.
        Init()
    End Sub

#End Region

#Region " Load By Methods "

    ''' <summary>  Load a collection based on the PK_tblJudgeDocketHighlight index on the JudgeDocketHighlightID column (PRIMARY KEY) </summary>
    ''' <param name="pJudgeDocketHighlightID">.  (Primary Key)</param>
    ''' <returns>The number of Items Loaded.</returns>
    ''' <exception cref="System.Exception"></exception>
    ''' <remarks></remarks>
    <IndexInfoItem("PK_tblJudgeDocketHighlight", "", True, True, True, "tblJudgeDocketHighlight", "JudgeDocketHighlightID")> _
    <DescriptionAttribute("Load a collection based on the PK_tblJudgeDocketHighlight index on the JudgeDocketHighlightID column (PRIMARY KEY)")> _
    Public Overridable Function LoadByJudgeDocketHighlightID(ByVal pJudgeDocketHighlightID As Integer) As Integer

        ' Only the key value is a parameter. The field list and table name come from the class's
        ' own column and table metadata.
        Dim mSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WHERE JudgeDocketHighlightID = @JudgeDocketHighlightID"
        Dim mCommand As Common.DbCommand = _DB.GetCommand(mSql)
        mCommand.Parameters.Add(_DB.Param("@JudgeDocketHighlightID", pJudgeDocketHighlightID))

        LoadByJudgeDocketHighlightID = Load(mCommand)

        ' Disposed after Load has finished reading. Load's count is already held in the function
        ' result.
        mCommand.Dispose()

    End Function

    ''' <summary>  Load a collection based on the IX_tblJudgeDocketHighlight_JudgeIDDocketCodeID index on the JudgeID,DocketCodeID columns </summary>
    ''' <param name="pJudgeID">.</param>
    ''' <param name="pDocketCodeID">.</param>
    ''' <returns>The number of Items Loaded.</returns>
    ''' <exception cref="System.Exception"></exception>
    ''' <remarks></remarks>
    <IndexInfoItem("IX_tblJudgeDocketHighlight_JudgeIDDocketCodeID", "", False, False, False, "tblJudgeDocketHighlight", "JudgeID,DocketCodeID")> _
    <DescriptionAttribute("Load a collection based on the IX_tblJudgeDocketHighlight_JudgeIDDocketCodeID index on the JudgeID,DocketCodeID columns")> _
    Public Overridable Function LoadByJudgeIDDocketCodeID(ByVal pJudgeID As Integer, ByVal pDocketCodeID As Integer) As Integer

        ' Both IDs must match. The result is the number of rows loaded for that judge and docket
        ' code.
        Dim mSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WHERE JudgeID = @JudgeID AND DocketCodeID = @DocketCodeID"
        Dim mCommand As Common.DbCommand = _DB.GetCommand(mSql)
        mCommand.Parameters.Add(_DB.Param("@JudgeID", pJudgeID))
        mCommand.Parameters.Add(_DB.Param("@DocketCodeID", pDocketCodeID))

        LoadByJudgeIDDocketCodeID = Load(mCommand)

        mCommand.Dispose()

    End Function

#End Region

#Region " Get By Methods "

    ''' <summary>  Get an object in this collection based on the PK_tblJudgeDocketHighlight index on the JudgeDocketHighlightID column (PRIMARY KEY)</summary>
    ''' <param name="pJudgeDocketHighlightID">.  (Primary Key)</param>
    ''' <returns>Type cJudgeDocketHighlight if Sucessful, or Nothing if not found.</returns>
    ''' <exception cref="System.Exception"></exception>
    ''' <remarks></remarks>
    <DescriptionAttribute("Get an object in this collection based on the PK_tblJudgeDocketHighlight index on the JudgeDocketHighlightID column (PRIMARY KEY)")> _
    Public Overridable Function GetByJudgeDocketHighlightID(ByVal pJudgeDocketHighlightID As Integer) As cJudgeDocketHighlight

        ' Matched by field name, so the string must stay equal to the JudgeDocketHighlightID
        ' property name.
        Return GetItemByFieldValue("JudgeDocketHighlightID", pJudgeDocketHighlightID)

    End Function

    ''' <summary>  Get an object in this collection based on the IX_tblJudgeDocketHighlight_JudgeIDDocketCodeID index on the JudgeID,DocketCodeID columns</summary>
    ''' <param name="pJudgeID">.</param>
    ''' <param name="pDocketCodeID">.</param>
    ''' <returns>Type cJudgeDocketHighlight if Sucessful, or Nothing if not found.</returns>
    ''' <exception cref="System.Exception"></exception>
    ''' <remarks></remarks>
    <DescriptionAttribute("Get an object in this collection based on the IX_tblJudgeDocketHighlight_JudgeIDDocketCodeID index on the JudgeID,DocketCodeID columns")> _
    Public Overridable Function GetByJudgeIDDocketCodeID(ByVal pJudgeID As Integer, ByVal pDocketCodeID As Integer) As cJudgeDocketHighlight

        ' Up to 25 items are scanned in enumeration order, and the first with both matching IDs is
        ' returned. Larger collections use the base field/value lookup.
        If Me.Count <= 25 Then
            For Each mItem As cJudgeDocketHighlight In Me
                If mItem.JudgeID = pJudgeID AndAlso _
                    mItem.DocketCodeID = pDocketCodeID Then
                    Return mItem
                End If
            Next
        Else
            ' The field names and values are parallel arrays and must stay in the same order.
            Dim mFields() As String = {"JudgeID", "DocketCodeID"}
            Dim mValues() As Object = {pJudgeID, pDocketCodeID}
            Return GetItemByFieldsValues(mFields, mValues)
        End If
        'This was not found, return Nothing
        Return Nothing

    End Function

#End Region

#Region " Methods "

    ''' <summary> Clears all Class level data </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Cleared after the base dispose, so GlobalClass then returns the shared global.
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
