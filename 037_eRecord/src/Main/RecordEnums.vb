Namespace Main
    ''' <summary>
    ''' The enumerations of the recording library (written from their callers: the recorder factory in
    ''' Business.Recording, Main.Document, Main.File, eRecordPackage and the eRecord service).
    ''' A module, so Main's own code reads them unqualified and callers import eRecord.Main.RecordEnums.
    ''' </summary>
    Public Module RecordEnums

        ''' <summary>The recorder systems a package can be built for (the eRecord service reads the name from its settings).</summary>
        Public Enum eSystem
            FENRIZA
            OnCore
            Norrenia
            Acclaim
            OnCore_PRIA_2_4_2
            Norrenia_Aumentum
            NewVision
            Landmark
            PropertyInfo
            LogicalDocs
            BMP
            None
        End Enum

        Public Enum eFileType
            Tiff
            PDF
            Word
            Bitmap
            Html
        End Enum

        Public Enum eNameType
            Grantor
            Grantee
        End Enum

        Public Enum ePartyType
            PreparedBy
            ReturnTo
        End Enum

    End Module
End Namespace
