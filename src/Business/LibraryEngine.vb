Imports System.IO
Imports MyEbookLibrary.DataAccess
Imports MyEbookLibrary.Business

Namespace Business

    ''' <summary>
    ''' Provides an interface for working with the eBook library.
    ''' </summary>
    Public Class LibraryEngine

#Region " Events "

        ''' <summary>
        ''' Raised whenever UpdateLibrary stops early, whether through Cancel or after a fatal
        ''' error. UpdateComplete is raised only on a full run.
        ''' </summary>
        Public Event UpdateHalted()
        Public Event UpdateComplete()
        ''' <summary>
        ''' Raised for a fatal UpdateLibrary failure. It is also raised for each folder that fails
        ''' during scanning, which does not stop the update.
        ''' </summary>
        Public Event [Error](ByVal ErrorObject As System.Exception)
        ''' <summary>
        ''' Total counts both new and reactivated books within the current run.
        ''' </summary>
        Public Event BookAdded(ByVal Filename As String, ByVal Total As Integer)
        Public Event AddingBooks()
        ''' <summary>
        ''' Number is the one-based position in the list of found files.
        ''' </summary>
        Public Event LibraryCheck(ByVal Filename As String, ByVal Number As Integer)
        ''' <summary>
        ''' Total is cumulative across all locations scanned so far.
        ''' </summary>
        Public Event BooksScanned(ByVal Total As Integer)
        Public Event RetrievingLibrary()
        Public Event ScanningBooks()
        Public Event LibraryRead(ByVal Total As Integer)
        ''' <summary>
        ''' Total is the running count of books removed in this run.
        ''' </summary>
        Public Event BookMovedOrDeleted(ByVal Filename As String, ByVal Total As Integer)
        Public Event RemovingMissingBooks()

#End Region

#Region " Member Variables "

        ''' <summary>
        ''' When True, a found file whose book exists but is not Active is reactivated and counted
        ''' as added.
        ''' </summary>
        Private pAddPreviouslyDeleted As Boolean = False
        ''' <summary>
        ''' By default ISBNs are taken from filenames, and every file type is scanned.
        ''' </summary>
        Private pExtractISBNFromFileName As Boolean = True
        Private pExtractISBNFromContent As Boolean = False
        Private pAutoDownloadBookInformation As Boolean = False
        Private pScanPDF As Boolean = True
        Private pScanCHM As Boolean = True
        Private pScanLIT As Boolean = True
        Private pScanDOC As Boolean = True
        Private pScanHTML As Boolean = True
        Private pScanRTF As Boolean = True
        Private pScanTXT As Boolean = True
        Private pScanDJVU As Boolean = True
        Private pScanPDB As Boolean = True
        Private pScanPRC As Boolean = True
        Private pScanLrf As Boolean = True
        ''' <summary>
        ''' Set by Cancel and cleared at the start of each UpdateLibrary call.
        ''' </summary>
        Private pCancel As Boolean = False

#End Region

#Region " Mutators and Accessors "

        ''' <summary>
        ''' Gets or Sets a value indicating whether to add books previously deleted
        ''' </summary>
        Public Property AddPreviouslyDeleted() As Boolean
            Get
                Return pAddPreviouslyDeleted
            End Get
            Set(ByVal value As Boolean)
                pAddPreviouslyDeleted = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or Sets a value indicating whether to extract the ISBN from the filename
        ''' </summary>
        Public Property ExtractISBNFromFilename() As Boolean
            Get
                Return pExtractISBNFromFileName
            End Get
            Set(ByVal value As Boolean)
                pExtractISBNFromFileName = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or Sets a value indicating whether to extract the ISBN from the contents
        ''' </summary>
        Public Property ExtractISBNFromContent() As Boolean
            Get
                Return pExtractISBNFromContent
            End Get
            Set(ByVal value As Boolean)
                pExtractISBNFromContent = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or Sets a value indicating whether to download book information automatically
        ''' </summary>
        Public Property AutoDownloadBookInformation() As Boolean
            Get
                Return pAutoDownloadBookInformation
            End Get
            Set(ByVal value As Boolean)
                pAutoDownloadBookInformation = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or Sets a value indicting whether to scan PDF documents
        ''' </summary>
        Public Property ScanPDF() As Boolean
            Get
                Return pScanPDF
            End Get
            Set(ByVal value As Boolean)
                pScanPDF = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or Sets a value indicting whether to scan CHM documents
        ''' </summary>
        Public Property ScanCHM() As Boolean
            Get
                Return pScanCHM
            End Get
            Set(ByVal value As Boolean)
                pScanCHM = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or Sets a value indicting whether to scan LIT documents
        ''' </summary>
        Public Property ScanLIT() As Boolean
            Get
                Return pScanLIT
            End Get
            Set(ByVal value As Boolean)
                pScanLIT = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or Sets a value indicting whether to scan DOC documents
        ''' </summary>
        Public Property ScanDOC() As Boolean
            Get
                Return pScanDOC
            End Get
            Set(ByVal value As Boolean)
                pScanDOC = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or Sets a value indicting whether to scan HTML documents
        ''' </summary>
        Public Property ScanHTML() As Boolean
            Get
                Return pScanHTML
            End Get
            Set(ByVal value As Boolean)
                pScanHTML = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or Sets a value indicting whether to scan RTF documents
        ''' </summary>
        Public Property ScanRTF() As Boolean
            Get
                Return pScanRTF
            End Get
            Set(ByVal value As Boolean)
                pScanRTF = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or Sets a value indicting whether to scan TXT documents
        ''' </summary>
        Public Property ScanTXT() As Boolean
            Get
                Return pScanTXT
            End Get
            Set(ByVal value As Boolean)
                pScanTXT = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or Sets a value indicting whether to scan DJV/DJVU documents
        ''' </summary>
        Public Property ScanDJVU() As Boolean
            Get
                Return pScanDJVU
            End Get
            Set(ByVal value As Boolean)
                pScanDJVU = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or Sets a value indicting whether to scan PDB documents
        ''' </summary>
        Public Property ScanPDB() As Boolean
            Get
                Return pScanPDB
            End Get
            Set(ByVal value As Boolean)
                pScanPDB = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or Sets a value indicting whether to scan PRC documents
        ''' </summary>
        Public Property ScanPRC() As Boolean
            Get
                Return pScanPRC
            End Get
            Set(ByVal value As Boolean)
                pScanPRC = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or Sets a value indicting whether to scan LRF documents
        ''' </summary>
        Public Property ScanLRF() As Boolean
            Get
                Return pScanLrf
            End Get
            Set(ByVal value As Boolean)
                pScanLrf = value
            End Set
        End Property

#End Region

#Region " Methods "

        ''' <summary>
        ''' Updates the library
        ''' </summary>
        Public Sub UpdateLibrary()

#Region " Variable Declaration "

            ' Counters
            Dim DatabaseCount As Integer
            Dim BooksDeleted As Integer
            ' List of all files in the library
            Dim Files As New ArrayList
            ' Array of books
            Dim Books() As Book
            ' Book object
            Dim Book As Book
            ' Details of a file
            Dim File As FileInfo
            ' Temporary Filename
            Dim Filename As String
            ' ISBN
            Dim ISBN As New ISBN

#End Region

            ' Cleared here, so a Cancel made before the update starts has no effect. Event
            ' handlers run synchronously through RaiseEvent, so a Cancel called from one takes
            ' effect at the next check.
            pCancel = False

            ' Beginning
            Try

#Region " Update Library Main Section "

                ' Check ebook locations have been defined
                If Configuration.EbookLocations Is Nothing OrElse Configuration.EbookLocations.Length = 0 Then
                    ' Caught below and reported as an Error event followed by UpdateHalted.
                    Throw New Exception("No Ebook Locations Defined.")
                End If

                ' Fire event
                RaiseEvent RetrievingLibrary()

                ' Get the existing library
                Books = Book.FetchAll()

                ' Fire event
                RaiseEvent LibraryRead(LibraryEngine.GetBookCount)

                ' Check the books in the database exist
                If Not Books Is Nothing Then

                    ' Runs before the filesystem scan and tests only the stored filename of each
                    ' book.
                    RaiseEvent RemovingMissingBooks()

                    ' Loop through library to check they exist
                    For Each Book In Books

                        ' If the file doesn't exist
                        If Not System.IO.File.Exists(Book.Filename) Then

                            ' Delete it
                            Book.DeleteAuthors()
                            Book.Delete()
                            CollectionBook.Delete(Book.PKBookId)
                            BooksDeleted += 1
                            RaiseEvent BookMovedOrDeleted(Book.Filename, BooksDeleted)

                        End If

                        ' Checked after each book; books already deleted stay deleted.
                        If pCancel Then Exit For

                    Next

                End If

                ' Have we been requested to cancel
                If pCancel Then
                    ' Stops before scanning, and UpdateComplete is not raised.
                    RaiseEvent UpdateHalted()
                    Exit Sub
                End If

                ' Fire the event
                RaiseEvent ScanningBooks()

                ' Scan the filesystem to find ebooks and parse them
                For Each Filename In Configuration.EbookLocations
                    ' ParseFiles reports folder errors itself and returns whatever it found, so
                    ' one unreadable location does not stop the others.
                    Files.AddRange(ParseFiles(Filename))
                    RaiseEvent BooksScanned(Files.Count)
                    ' Cancel is only seen between locations, so each location's whole folder tree
                    ' is scanned before the flag is checked.
                    If pCancel Then Exit For
                Next

                ' Have we been requested to cancel
                If pCancel Then
                    RaiseEvent UpdateHalted()
                    Exit Sub
                End If

#End Region

#Region " Add New Books To Library "

                ' With no files found, nothing is added and the update still completes.
                If Files.Count > 0 Then

                    ' Fire the event
                    RaiseEvent AddingBooks()

                    For Counter As Integer = 0 To Files.Count - 1

                        ' Fire event
                        RaiseEvent LibraryCheck(Files.Item(Counter), Counter + 1)

                        Book = Book.Fetch(CStr(Files.Item(Counter)))

                        ' Is it new?
                        If Book Is Nothing Then

                            ' Create instance of new book object with file information
                            File = New FileInfo(Files.Item(Counter))
                            ' Size is passed in kilobytes, and "/" is floating division, so 1,536
                            ' bytes gives 1.5. The ISBN below is taken only when the whole path
                            ' yields exactly one distinct valid ISBN and no book already holds it.
                            ' Digits in folder names count too, and a path holding both the 10-
                            ' and 13-digit form yields two and is skipped.
                            Book = New Book(CStr(Files.Item(Counter)), File.Length / 1024)

                            ' Extract the ISBN
                            If pExtractISBNFromFileName Then

                                ' Check we extract one ISBN from the filename
                                If ISBN.Parse(Files.Item(Counter)) AndAlso ISBN.ExtractedISBNs.Length = 1 AndAlso Book.FetchByISBN(ISBN.ExtractedISBNs(0).ISBN) Is Nothing Then

                                    ' Add the ISBN to the book
                                    Book.ISBN = ISBN.ExtractedISBNs(0).ISBN.ToUpper

                                End If

                            End If

                            ' Add the date added
                            Book.Added = Date.Now

                            ' Save the new book
                            Book.Save()

                            ' Counts additions in this run, not the library total.
                            DatabaseCount += 1

                            ' Fire event
                            RaiseEvent BookAdded(Files.Item(Counter), DatabaseCount)

                        Else
                            ' Active books are left untouched. An inactive one is revived only
                            ' when AddPreviouslyDeleted is set, and its Added date is reset.
                            If pAddPreviouslyDeleted And Not Book.Active Then
                                Book.Active = True
                                Book.Added = Date.Now
                                Book.Save()
                                DatabaseCount += 1
                                RaiseEvent BookAdded(Files.Item(Counter), DatabaseCount)
                            End If
                        End If

                        ' Checked after each file; books saved so far remain saved.
                        If pCancel Then Exit For

                    Next

                    ' Have we been requested to cancel
                    If pCancel Then
                        RaiseEvent UpdateHalted()
                        Exit Sub
                    End If

                End If

                ' All done
                RaiseEvent UpdateComplete()

#End Region

                ' Fatal error
            Catch ex As Exception

                ' Every failure in the three phases ends here. The message is wrapped with the
                ' original as the inner exception, Error fires, then UpdateHalted, and nothing
                ' reaches the caller.
                RaiseEvent [Error](New UpdateLibraryException(String.Format("Fatal exception whilst running UpdateLibrary() process - {0}", ex.Message), ex))
                RaiseEvent UpdateHalted()

            End Try

        End Sub

        ''' <summary>
        ''' Scans the specified folder and its subfolders for ebooks
        ''' </summary>
        ''' <param name="Path">Folder to scan</param>
        ''' <returns>Array of the filenames found</returns>
        Private Function ParseFiles(ByVal Path As String) As String()

            ' Holds the paths returned by Directory.GetFiles for this folder, followed by those of
            ' its subfolders.
            Dim FoundFiles As New ArrayList
            Dim SubFolderFiles() As String
            Dim FolderFiles() As String
            Dim SubFolders() As String
            Dim Filename As String
            Dim SubFolder As String

            ' An exception here ends this folder's scan. The files found so far are returned, and
            ' its remaining types and subfolders are skipped. Each recursive call catches its own
            ' errors, so the parent folder carries on with its other subfolders.
            Try

                ' Portable Document Format
                If pScanPDF Then
                    FolderFiles = Directory.GetFiles(Path, "*.pdf")
                    For Each Filename In FolderFiles
                        If Not FoundFiles.Contains(Filename) Then FoundFiles.Add(Filename)
                    Next
                End If

                ' Compiled HTML Format
                If pScanCHM Then
                    FolderFiles = Directory.GetFiles(Path, "*.chm")
                    For Each Filename In FolderFiles
                        If Not FoundFiles.Contains(Filename) Then FoundFiles.Add(Filename)
                    Next
                End If

                ' Microsoft Reader
                If pScanLIT Then
                    FolderFiles = Directory.GetFiles(Path, "*.lit")
                    For Each Filename In FolderFiles
                        If Not FoundFiles.Contains(Filename) Then FoundFiles.Add(Filename)
                    Next
                End If

                ' MS Word .doc file
                If pScanDOC Then
                    FolderFiles = Directory.GetFiles(Path, "*.doc")
                    For Each Filename In FolderFiles
                        If Not FoundFiles.Contains(Filename) Then FoundFiles.Add(Filename)
                    Next
                End If

                ' Hyper Text Mark-up Language
                If pScanHTML Then
                    FolderFiles = Directory.GetFiles(Path, "*.htm")
                    For Each Filename In FolderFiles
                        If Not FoundFiles.Contains(Filename) Then FoundFiles.Add(Filename)
                    Next
                    ' Directory.GetFiles treats a three-letter extension in the pattern as a
                    ' prefix, so "*.htm" above already returned the .html files. The Contains
                    ' check keeps them from being listed twice.
                    FolderFiles = Directory.GetFiles(Path, "*.html")
                    For Each Filename In FolderFiles
                        If Not FoundFiles.Contains(Filename) Then FoundFiles.Add(Filename)
                    Next
                End If

                ' Rich Text Format
                If pScanRTF Then
                    FolderFiles = Directory.GetFiles(Path, "*.rtf")
                    For Each Filename In FolderFiles
                        If Not FoundFiles.Contains(Filename) Then FoundFiles.Add(Filename)
                    Next
                End If

                ' Text file
                If pScanTXT Then
                    FolderFiles = Directory.GetFiles(Path, "*.txt")
                    For Each Filename In FolderFiles
                        If Not FoundFiles.Contains(Filename) Then FoundFiles.Add(Filename)
                    Next
                End If

                ' DJVU
                If pScanDJVU Then
                    FolderFiles = Directory.GetFiles(Path, "*.djv")
                    For Each Filename In FolderFiles
                        If Not FoundFiles.Contains(Filename) Then FoundFiles.Add(Filename)
                    Next
                    ' "*.djv" above already returned .djvu files for the same reason, so Contains
                    ' prevents duplicates.
                    FolderFiles = Directory.GetFiles(Path, "*.djvu")
                    For Each Filename In FolderFiles
                        If Not FoundFiles.Contains(Filename) Then FoundFiles.Add(Filename)
                    Next
                End If

                ' PDB
                If pScanPDB Then
                    FolderFiles = Directory.GetFiles(Path, "*.pdb")
                    For Each Filename In FolderFiles
                        If Not FoundFiles.Contains(Filename) Then FoundFiles.Add(Filename)
                    Next
                End If

                ' PRC
                If pScanPRC Then
                    FolderFiles = Directory.GetFiles(Path, "*.prc")
                    For Each Filename In FolderFiles
                        If Not FoundFiles.Contains(Filename) Then FoundFiles.Add(Filename)
                    Next
                End If

                ' LRF
                If pScanLrf Then
                    FolderFiles = Directory.GetFiles(Path, "*.lrf")
                    For Each Filename In FolderFiles
                        If Not FoundFiles.Contains(Filename) Then FoundFiles.Add(Filename)
                    Next
                End If

                ' Scan the subfolders
                SubFolders = Directory.GetDirectories(Path)
                ' Subfolders are scanned after this folder's own files, so those files come first
                ' in the result.
                For Each SubFolder In SubFolders
                    SubFolderFiles = ParseFiles(SubFolder)
                    FoundFiles.AddRange(SubFolderFiles)
                Next

            Catch ex As Exception

                RaiseEvent [Error](New FileScanException(ex.Message))

            End Try

            ' Always returns an array. It is empty when nothing was found or the first lookup
            ' failed.
            Return FoundFiles.ToArray(GetType(String))

        End Function

        ''' <summary>
        ''' Cancels the update process
        ''' </summary>
        Public Sub Cancel()

            ' Set cancel flag, acted upon by the running update process
            pCancel = True

        End Sub

#End Region

#Region " Shared Methods "

        ''' <summary>
        ''' Gets the number of books in the library
        ''' </summary>
        Public Shared Function GetBookCount() As Integer

            Return Library.GetBookCount

        End Function

        ''' <summary>
        ''' Gets the library size of all active books
        ''' </summary>
        Public Shared Function GetLibrarySize() As Long

            Return Library.GetLibrarySize

        End Function

        ''' <summary>
        ''' Find the File Type
        ''' </summary>
        Public Shared Function FindFileType(ByVal Filename As String) As FileTypeEnum

            ' Get the file extension
            Select Case New FileInfo(Filename).Extension.ToUpper

                ' The extension is uppercased, so case does not matter. .HTML and .DJVU share the
                ' HTM and DJV types with their three-letter forms.
                Case ".PDF"
                    ' Portable Document Format
                    Return FileTypeEnum.PDF
                Case ".LIT"
                    ' Microsoft Reader
                    Return FileTypeEnum.LIT
                Case ".CHM"
                    ' Compiled HTML Format
                    Return FileTypeEnum.CHM
                Case ".HTM", ".HTML"
                    ' Hyper Text Mark-up Language
                    Return FileTypeEnum.HTM
                Case ".TXT"
                    ' Text file
                    Return FileTypeEnum.TXT
                Case ".RTF"
                    ' Rich Text Format
                    Return FileTypeEnum.RTF
                Case ".DOC"
                    ' MS Word .doc file
                    Return FileTypeEnum.DOC
                Case ".DJV", ".DJVU"
                    ' DJVU
                    Return FileTypeEnum.DJV
                Case ".PDB"
                    ' PDB
                    Return FileTypeEnum.PDB
                Case ".PRC"
                    ' PRC
                    Return FileTypeEnum.PRC
                Case ".LRF"
                    ' LRF
                    Return FileTypeEnum.LRF
                Case Else
                    ' This also covers files without an extension, whose Extension is empty.
                    Return FileTypeEnum.Unknown
            End Select

        End Function

        ''' <summary>
        ''' Extracts the filename not including the extension or path
        ''' </summary>
        Public Shared Function ExtractFileName(ByVal Path As String) As String

            Dim File As New FileInfo(Path)
            ' Example: Books\Title.v2.pdf gives Title.v2. Only the last extension is removed, and
            ' a name with no extension is returned whole.
            Return File.Name.Substring(0, File.Name.Length - File.Extension.Length)

        End Function

#End Region

    End Class

End Namespace
