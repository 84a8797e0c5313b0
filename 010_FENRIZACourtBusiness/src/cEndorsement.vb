Imports System.ComponentModel

''' <summary>
''' (tblEndorsement table has no MS_Description Extended Property) - Collection of cEndorsement objects for tblEndorsement Table
''' </summary>
''' <remarks></remarks>
<Description("(tblEndorsement table has no MS_Description Extended Property) - Collection of cEndorsement objects for tblEndorsement Table")>
Public Class cEndorsements
    Inherits cBaseEndorsements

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

End Class

''' <summary>
''' (tblEndorsement table has no MS_Description Extended Property) - Individual Row Class for the tblEndorsement Table
''' </summary>
''' <remarks></remarks>
<Description("(tblEndorsement table has no MS_Description Extended Property) - Individual Row Class for the tblEndorsement Table")>
Public Class cEndorsement
    Inherits cBaseEndorsement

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
    ''' The same keys as GetEndorsementSettings, without RetainReceivedImageFormat, IsPDF and
    ''' AnnotationImagePartyID. Numbers and flags are written with ToString, so booleans come
    ''' out as "True" or "False".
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
            Result.Add("AnnotationImagePosition", AnnotationImagePosition)
            Result.Add("AnnotationImageHeight", AnnotationImageHeight.ToString)
            Return Result
        End Get
    End Property

#End Region 'Public Properties

#Region "Public Functions"

    ''' <summary>
    ''' Settings for one stamp with the text replaced. A Nothing or empty repEndorsementText
    ''' falls back to the stored EndorsementText. The two flags go in as "True" or "False".
    ''' </summary>
    Public Function GetEndorsementSettings(repEndorsementText As String, Optional retainReceivedImageFormat As Boolean = False, Optional isPDF As Boolean = False) As SortedList(Of String, String)
        If String.IsNullOrEmpty(repEndorsementText) Then repEndorsementText = EndorsementText
        Dim Result As New SortedList(Of String, String)
        Result.Add("XLoc", XLoc.ToString)
        Result.Add("YLoc", YLoc.ToString)
        Result.Add("Text", repEndorsementText)
        Result.Add("FontSize", FontSize.ToString)
        Result.Add("FontName", FontName)
        Result.Add("TextColor", TextColor)
        Result.Add("AddWhiteSpace", AddWhiteSpace.ToString)
        Result.Add("PreserveOriginalImageDimensions", PreserveOriginalImageDimensions.ToString)
        Result.Add("PageSideToApplyAnnotation", PageSideToApplyAnnotation)
        Result.Add("AnnotationTextDirection", AnnotationTextDirection)
        Result.Add("AnnotationImagePosition", AnnotationImagePosition)
        Result.Add("AnnotationImageHeight", AnnotationImageHeight.ToString)
        Result.Add("RetainReceivedImageFormat", retainReceivedImageFormat.ToString)
        Result.Add("IsPDF", isPDF.ToString)
        Result.Add("AnnotationImagePartyID", AnnotationImagePartyID.ToString)
        Return Result
    End Function

#End Region 'Public Functions

End Class
