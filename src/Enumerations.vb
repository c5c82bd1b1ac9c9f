''' <summary>
''' Enumerations for views, duplicate handling, node selection, removal scope, dimensions, file
''' types, ISBN formats and sort orders; with no explicit values, members number from zero in
''' declaration order, so reordering them changes their integer values.
''' </summary>
Public Enum eView
    BookDetails
    Children
    Collections
End Enum

Public Enum eDuplicateResponse
    RemoveExistingBook
    RemoveChangedBook
    ReviseChanges
    ClearChanges
End Enum

Public Enum eNodeSelection
    AutoCollections
    LastRead
    MostPopular
    Newest
    Library
    AllBooks
    Authors
    MyCollections
    SearchResults
End Enum

Public Enum RemovalTypeEnum
    FromLibrary
    FromLibraryAndDisk
End Enum

Public Enum eDimensions
    Width
    Height
    Equal
End Enum

Namespace Business
    Public Enum FileTypeEnum
        ''' <summary>
        ''' Unknown is zero, so an unassigned FileTypeEnum variable defaults to it.
        ''' </summary>
        Unknown
        PDF
        LIT
        CHM
        HTM
        TXT
        RTF
        DOC
        DJV
        PDB
        PRC
        LRF
    End Enum

    Public Enum ISBNFormat
        Unknown
        TenDigit
        ThirteenDigit
    End Enum

    Public Enum eBookSort
        LastRead
        MostPopular
        Newest
    End Enum
End Namespace
