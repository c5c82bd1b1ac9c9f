' Startup and shared helpers for the application. Main checks the search URL templates and tags
' against stored MD5 hashes, loads configuration, opens the shared database connection, and sizes
' and runs the main form. Once that form closes, it closes the connection and saves the window
' geometry. RemoveBooks depends on MainFormHandle, which Main sets before the form runs, while
' OpenBook keeps ObjectCache in step with saved book records. OpenBook, OpenWebPage and
' AmazonSearch all hand a file or URL to the shell.
Imports System.Security.Cryptography
Imports System.Text
Imports System.Convert
Imports MyEbookLibrary.Business
Imports System.Web

Module Common

    Public MainFormHandle As Main
    Public ObjectCache As New Cache()

    ''' <summary>
    ''' Format templates with {0} for the encoded search text and {1} for the tag, filled in by
    ''' AmazonSearch.
    ''' </summary>
    Public AmazonComUrl As String = "http://www.amazon.com/gp/search?ie=UTF8&keywords={0}&tag={1}&index=books&linkCode=ur2&camp=1789&creative=9325"
    Public AmazonCoUkUrl As String = "http://www.amazon.co.uk/gp/search?ie=UTF8&keywords={0}&tag={1}&index=books&linkCode=ur2&camp=1634&creative=6738"
    Public AmazonFrUrl As String = ""
    Public AmazonDeUrl As String = ""
    Public AmazonCaUrl As String = ""
    Public AmazonComAffId As String = "YOUR-ASSOCIATE-TAG-20"
    Public AmazonCoUkAffId As String = "YOUR-ASSOCIATE-TAG-21"
    Public AmazonFrAffId As String = ""
    Public AmazonDeAffId As String = ""
    Public AmazonCaAffId As String = ""

    ''' <summary>
    ''' Hashes the UTF-8 bytes of Text with MD5 and compares the Base64 form exactly; a mismatch
    ''' falls through to the function's default return value, False.
    ''' </summary>
    Public Function CheckHash(ByVal Text As String, ByVal ExpectedHash As String) As Boolean

        Dim DummyProvider As New MD5CryptoServiceProvider
        Dim DummyEncoder As New UTF8Encoding
        Dim DummyHash() As Byte = DummyProvider.ComputeHash(DummyEncoder.GetBytes(Text))
        If Convert.ToBase64String(DummyHash) = ExpectedHash Then
            Return True
        End If

    End Function

    Public Sub Main()

        ' Or rather than OrElse, so all four checks are evaluated; any mismatch ends the program
        ' before configuration or the database is touched.
        If Not CheckHash(AmazonComUrl, "zSsAlGzbS5NGo/JAS5dOVA==") Or _
            Not CheckHash(AmazonCoUkUrl, "0imeIgQ3Nf240Qs4VKZqNg==") Or _
            Not CheckHash(AmazonComAffId, "YOUR-ASSOCIATE-TAG-20-HASH") Or _
            Not CheckHash(AmazonCoUkAffId, "YOUR-ASSOCIATE-TAG-21-HASH") Then
            MsgBox("Application file is corrupted. Exiting.", vbCritical)
            Exit Sub
        End If

        Application.EnableVisualStyles()
        Application.DoEvents()

        'load the configuration
        Configuration.Load()
        'open the database connection
        DataAccess.[Shared].MyConnection.Open()

        ' The form is created and given its saved bounds, state, gridline setting and tree width
        ' before Application.Run shows it.
        MainFormHandle = New Main()
        With MainFormHandle
            .Left = CType(Configuration.WindowX, Integer)
            .Top = CType(Configuration.WindowY, Integer)
            .Width = CType(Configuration.WindowWidth, Integer)
            .Height = CType(Configuration.WindowHeight, Integer)
            .WindowState = Configuration.WindowState
            .Library_Listview.GridLines = Configuration.UseGridlines
            .TreeviewCover1.Width = Configuration.TreeWidth
        End With

        Application.Run(MainFormHandle)
        ' Application.Run returns only after the main form closes, so the connection is closed and
        ' settings are saved at shutdown.
        DataAccess.[Shared].MyConnection.Close()

        ' Bounds are stored only in the Normal state, so a maximized or minimized size does not
        ' replace the restored size.
        If MainFormHandle.WindowState = FormWindowState.Normal Then
            Configuration.WindowX = CType(MainFormHandle.Left, Short)
            Configuration.WindowY = CType(MainFormHandle.Top, Short)
            Configuration.WindowWidth = CType(MainFormHandle.Width, Short)
            Configuration.WindowHeight = CType(MainFormHandle.Height, Short)
        End If
        ' A minimized state is never saved, so the next start opens in the last normal or
        ' maximized state.
        If MainFormHandle.WindowState <> FormWindowState.Minimized Then Configuration.WindowState = MainFormHandle.WindowState
        Configuration.Save()

    End Sub

    ''' <summary>
    ''' Starts the file with its associated program through the shell; ErrorDialog lets Windows
    ''' report a file that cannot be opened.
    ''' </summary>
    Public Sub OpenBook(ByVal Filename As String, Optional ByVal UpdateLibraryStats As Boolean = False)

        Dim p As New Process, BookToUpdate As Book, CachedBook As Book
        With p.StartInfo
            .FileName = Filename
            .WindowStyle = ProcessWindowStyle.Normal
            .ErrorDialog = True
        End With
        Try
            ' The stored record gets the current time and one more read, and the cached copy is
            ' given the same values so views reading the cache stay in step.
            If UpdateLibraryStats Then 'update view count and last date viewed on CD libray info?
                BookToUpdate = Book.Fetch(Filename)
                If Not BookToUpdate Is Nothing Then 'if the bookt to update has been found..
                    With BookToUpdate
                        .LastRead = Date.Now
                        .ReadCount += 1
                        .Save()
                        CachedBook = ObjectCache.FindBook(.PKBookId) 'update the cache as well
                        CachedBook.LastRead = .LastRead
                        CachedBook.ReadCount = .ReadCount
                    End With
                End If
            End If
            ' Exceptions from the update and from starting the process are caught and ignored;
            ' because the update runs first, an exception there means the file is not started.
            p.Start()
        Catch ex As Exception
        End Try

    End Sub

    Public Sub OpenWebPage(ByVal URL As String)

        Dim p As New Process
        With p.StartInfo
            .FileName = URL
            .WindowStyle = ProcessWindowStyle.Normal
            .ErrorDialog = True
        End With
        Try
            p.Start()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Shows a dialog asking how to remove the books, then runs the removal dialog. Returns True
    ''' only when the first dialog returns OK, and otherwise the default False.
    ''' </summary>
    Public Function RemoveBooks(ByVal BookIds() As Integer, ByVal ParentForm As Form) As Boolean

        Dim RemoveFromLib As New RemoveFromLibrary()
        RemoveFromLib.BookCount = BookIds.Length
        If RemoveFromLib.ShowDialog(ParentForm) = Windows.Forms.DialogResult.OK Then
            Dim Removing As New RemovingFromLibrary()
            Removing.BookIdsToRemove = BookIds
            Removing.RemovalType = RemoveFromLib.RemovalType
            ' Redrawing of the list is suspended while the removal dialog runs and resumed
            ' afterwards.
            MainFormHandle.Library_Listview.BeginUpdate()
            Removing.ShowDialog(MainFormHandle)
            Removing.Dispose()
            RemoveFromLib.Dispose()
            MainFormHandle.Library_Listview.EndUpdate()
            ' The focused item, if any, is reselected and scrolled into view so a book stays
            ' selected after the removal.
            If Not MainFormHandle.Library_Listview.FocusedItem Is Nothing Then
                MainFormHandle.Library_Listview.FocusedItem.Selected = True
                MainFormHandle.Library_Listview.FocusedItem.EnsureVisible()
            Else 'the last item on the list may have been removed, therefore nothing is now selected
                MainFormHandle.TreeviewCover1.ThumbnailControl1.DisplayThumbnail(Nothing)
                MainFormHandle.TreeviewCover1.HoverButton1.Visible = False
            End If
            MainFormHandle.RefreshTopBar()
            Return True
        End If
        RemoveFromLib.Dispose()

    End Function

    ''' <summary>
    ''' Maps the configured missing-information setting to the text shown for empty fields, for
    ''' example Hyphen gives "-".
    ''' </summary>
    Public Function BlankField() As String

        Select Case Configuration.MissingInformationIndicator
            Case Configuration.eMissingInformationIndicator.NA : Return "N/A"
            Case Configuration.eMissingInformationIndicator.Hyphen : Return "-"
            Case Configuration.eMissingInformationIndicator.Blank : Return ""
        End Select

    End Function

    Public Sub AmazonSearch(ByVal Text As String)

        ' Dots, hyphens and underscores become spaces before URL encoding, so "my.book-title_2"
        ' becomes "my book title 2" and then "my+book+title+2".
        Dim FinalText As String = HttpUtility.UrlEncode(Text.Replace(".", " ").Replace("-", " ").Replace("_", " "))
        Dim AmazonSearchUrl As String = Nothing
        ' UK uses the .co.uk template and tag, while US and WD share the .com template and tag.
        Select Case Configuration.Location
            Case Configuration.eLocation.UK : AmazonSearchUrl = String.Format(AmazonCoUkUrl, FinalText, AmazonCoUkAffId)
            Case Configuration.eLocation.US, Configuration.eLocation.WD : AmazonSearchUrl = String.Format(AmazonComUrl, FinalText, AmazonComAffId)
        End Select
        OpenWebPage(AmazonSearchUrl)

    End Sub

End Module
