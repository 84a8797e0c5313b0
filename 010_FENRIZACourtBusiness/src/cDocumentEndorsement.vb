Imports System.ComponentModel

''' <summary>
''' (tblDocumentEndorsement table has no MS_Description Extended Property) - Collection of cDocumentEndorsement objects for tblDocumentEndorsement Table
''' </summary>
''' <remarks></remarks>
<Description("(tblDocumentEndorsement table has no MS_Description Extended Property) - Collection of cDocumentEndorsement objects for tblDocumentEndorsement Table")>
Public Class cDocumentEndorsements
    Inherits cBaseDocumentEndorsements

#Region "Constructors"

    ''' <summary>
    ''' Use this constructor: the database and global object passed here go to the base class.
    ''' The parameterless form below is marked Obsolete.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    '!DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        '!NOTE: The Obsolete Attribute makes it so this Constructor can not be called from the code.
        MyBase.New()
    End Sub

#End Region 'Constructors

    ''' <summary>
    ''' First row with the given EndorsementID, or Nothing when there is none.
    ''' </summary>
    Public Function GetByEndorsementID(id As Integer) As cDocumentEndorsement

        Return Where(Function(x) x.EndorsementID = id).FirstOrDefault()

    End Function

End Class

''' <summary>
''' (tblDocumentEndorsement table has no MS_Description Extended Property) - Individual Row Class for the tblDocumentEndorsement Table
''' </summary>
''' <remarks></remarks>
<Description("(tblDocumentEndorsement table has no MS_Description Extended Property) - Individual Row Class for the tblDocumentEndorsement Table")>
Public Class cDocumentEndorsement
    Inherits cBaseDocumentEndorsement

#Region "Constructors"

    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    '!DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        '!NOTE: The Obsolete Attribute makes it so this Constructor can not be called from the code.
        MyBase.New()
    End Sub

#End Region 'Constructors

#Region "Public Properties"

    ''' <summary>
    ''' Stamp settings keyed by name. Unlike cEndorsement, the image position is always
    ''' BEFORETEXT, the received image format is always retained, and no image height is given.
    ''' SortedList.Add throws on a repeated key, so each key may appear only once.
    ''' </summary>
    Public ReadOnly Property EndorsementSettings As SortedList(Of String, String)
        Get
            Dim Result As New SortedList(Of String, String)
            Result.Add("XLoc", XLoc.ToString)
            Result.Add("YLoc", YLoc.ToString)
            Result.Add("Text", EndorsementText)
            Result.Add("FontSize", FontSize.ToString)
            Result.Add("FontName", FontName)
            Result.Add("TextColor", TextColor)
            Result.Add("AddWhiteSpace", AddWhiteSpace.ToString)
            Result.Add("PreserveOriginalImageDimensions", PreserveOriginalImageDimensions.ToString)
            Result.Add("PageSideToApplyAnnotation", PageSideToApplyAnnotation)
            Result.Add("AnnotationTextDirection", AnnotationTextDirection)
            Result.Add("AnnotationImagePosition", "BEFORETEXT")
            Result.Add("RetainReceivedImageFormat", "True")
            Return Result
        End Get
    End Property

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Copies layout from the template endorsement. A non-empty eText replaces the template's
    ''' text.
    ''' </summary>
    Public Sub SetFieldsFromEndorsement(ByVal e As cEndorsement, Optional ByVal eText As String = "")
        If String.IsNullOrEmpty(eText) AndAlso Not e Is Nothing Then
            eText = e.EndorsementText
        End If

        ' When e is Nothing, no field changes, even if eText was given.
        If Not e Is Nothing Then
            XLoc = e.XLoc
            YLoc = e.YLoc
            EndorsementText = eText
            FontSize = e.FontSize
            FontName = e.FontName
            TextColor = e.TextColor
            AddWhiteSpace = e.AddWhiteSpace
            PreserveOriginalImageDimensions = e.PreserveOriginalImageDimensions
            PageSideToApplyAnnotation = e.PageSideToApplyAnnotation
            AnnotationTextDirection = e.AnnotationTextDirection
        End If
    End Sub

#End Region

End Class
