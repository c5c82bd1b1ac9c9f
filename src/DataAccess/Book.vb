' Moves ebook records between the Book table and Business.Book objects over OleDb, running each
' command on the shared MyConnection, which must already be open. Each select maps a row into the
' same twelve-argument Business.Book constructor and turns NULL columns into empty strings, zero
' or DateTime.MinValue. Save reverses that mapping, so a loaded book can be saved back without
' turning empty fields into stored blanks. Cover art is stored as PNG bytes and decoded through
' BytesToBitmap, except in SelectAll and Search, which only mark that a cover exists.
Imports System.Data.OleDb
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Imaging
Imports MyEbookLibrary.Business

Namespace DataAccess
Public Class Book

#Region "Selection Functions"
    ''' <summary>
    ''' Returns the book whose primary key matches, or Nothing when no row does, because outBook is
    ''' left unassigned.
    ''' </summary>
    Public Shared Function SelectByBookId(ByVal BookId As Integer) As Business.Book

        Dim outBook As Business.Book

        Using tCmd As New OleDbCommand("SELECT * FROM Book WHERE BookId=@BookId", MyConnection)
            tCmd.Parameters.Add("@BookId", OleDbType.Integer).Value = BookId

            Using dReader As OleDbDataReader = tCmd.ExecuteReader()
                If dReader.Read Then
                    ' ISBN, Title and Publisher map from NULL to String.Empty, Year to 0 and
                    ' LastRead to DateTime.MinValue, while BookId, Active, Size, ReadCount and
                    ' Added are converted directly and must not be NULL. Cover art is passed as
                    ' Nothing here and filled in below.
                    outBook = New Business.Book(CInt(dReader("BookId")), CBool(dReader("Active")), CStr(IIf(dReader("ISBN") Is DBNull.Value, String.Empty, dReader("ISBN"))), CStr(IIf(dReader("Title") Is DBNull.Value, String.Empty, dReader("Title"))), CShort(IIf(dReader("Year") Is DBNull.Value, 0, dReader("Year"))), CStr(IIf(dReader("Publisher") Is DBNull.Value, String.Empty, dReader("Publisher"))), Nothing, CStr(IIf(dReader("Filename") Is DBNull.Value, String.Empty, dReader("Filename"))), CInt(dReader("Size")), CDate(IIf(dReader("LastRead") Is DBNull.Value, DateTime.MinValue, dReader("LastRead"))), CInt(dReader("ReadCount")), CDate(dReader("Added")))

                    ' The stored bytes are fully decoded into a Bitmap, so each lookup pays the
                    ' cost of reading the image.
                    If dReader("CoverArt") IsNot DBNull.Value Then outBook.CoverArt = BytesToBitmap(CType(dReader("CoverArt"), Byte()))
                End If
            End Using
        End Using

        Return outBook

    End Function

    ''' <summary>
    ''' Same mapping as SelectByBookId, keyed on the stored file path. When several rows share a
    ''' path, only the first one read is returned.
    ''' </summary>
    Public Shared Function SelectByFilename(ByVal Filename As String) As Business.Book

        Dim outBook As Business.Book

        Using tCmd As New OleDbCommand("SELECT * FROM Book WHERE Filename=@Filename", MyConnection)
            tCmd.Parameters.Add("@Filename", OleDbType.VarChar).Value = Filename

            Using dReader As OleDbDataReader = tCmd.ExecuteReader()
                If dReader.Read Then
                    outBook = New Business.Book(CInt(dReader("BookId")), CBool(dReader("Active")), CStr(IIf(dReader("ISBN") Is DBNull.Value, String.Empty, dReader("ISBN"))), CStr(IIf(dReader("Title") Is DBNull.Value, String.Empty, dReader("Title"))), CShort(IIf(dReader("Year") Is DBNull.Value, 0, dReader("Year"))), CStr(IIf(dReader("Publisher") Is DBNull.Value, String.Empty, dReader("Publisher"))), Nothing, CStr(IIf(dReader("Filename") Is DBNull.Value, String.Empty, dReader("Filename"))), CInt(dReader("Size")), CDate(IIf(dReader("LastRead") Is DBNull.Value, DateTime.MinValue, dReader("LastRead"))), CInt(dReader("ReadCount")), CDate(dReader("Added")))

                    If dReader("CoverArt") IsNot DBNull.Value Then outBook.CoverArt = BytesToBitmap(CType(dReader("CoverArt"), Byte()))
                End If
            End Using
        End Using

        Return outBook

    End Function

    ''' <summary>
    ''' Finds a book by ISBN, returning Nothing when neither form of the number matches.
    ''' </summary>
    Public Shared Function SelectByISBN(ByVal ISBN As String) As Business.Book

        Dim outBook As Business.Book

        Dim tempISBN As New Business.ISBN

        Using tCmd As New OleDbCommand("SELECT * FROM Book WHERE ISBN=@isbn OR ISBN=@convertedisbn", MyConnection)
            tCmd.Parameters.Add("@isbn", OleDbType.VarChar).Value = ISBN
            ' The second parameter is the ISBN property of whatever ConvertISBN returns for the
            ' input, so a row stored under either the given text or that converted text matches.
            tCmd.Parameters.Add("@convertedisbn", OleDbType.VarChar).Value = tempISBN.ConvertISBN(ISBN).ISBN
            Using dReader As OleDbDataReader = tCmd.ExecuteReader()
                If dReader.Read Then
                    outBook = New Business.Book(CInt(dReader("BookId")), CBool(dReader("Active")), CStr(IIf(dReader("ISBN") Is DBNull.Value, String.Empty, dReader("ISBN"))), CStr(IIf(dReader("Title") Is DBNull.Value, String.Empty, dReader("Title"))), CShort(IIf(dReader("Year") Is DBNull.Value, 0, dReader("Year"))), CStr(IIf(dReader("Publisher") Is DBNull.Value, String.Empty, dReader("Publisher"))), Nothing, CStr(IIf(dReader("Filename") Is DBNull.Value, String.Empty, dReader("Filename"))), CInt(dReader("Size")), CDate(IIf(dReader("LastRead") Is DBNull.Value, DateTime.MinValue, dReader("LastRead"))), CInt(dReader("ReadCount")), CDate(dReader("Added")))

                    If dReader("CoverArt") IsNot DBNull.Value Then outBook.CoverArt = BytesToBitmap(CType(dReader("CoverArt"), Byte()))
                End If
            End Using
        End Using

        Return outBook

    End Function

    ''' <summary>
    ''' Returns every book whose ISBN occurs on more than one row, or Nothing when there are none.
    ''' </summary>
    Public Shared Function SelectDuplicateISBNs() As Business.Book()

        Dim ReturnArray As New ArrayList

        Dim bTempBook As Business.Book

        ' COUNT(Isbn) ignores NULLs, so books without an ISBN are never reported. Ordering by ISBN
        ' keeps each group together: for ISBNs A, A and B, only the two A rows come back, next to
        ' each other.
        Using tCmd As New OleDbCommand("SELECT * FROM Book WHERE Isbn IN (SELECT Isbn FROM Book GROUP BY Isbn HAVING COUNT(Isbn)>1) ORDER BY ISBN;", MyConnection)

            Using dReader As OleDbDataReader = tCmd.ExecuteReader()
                Do While dReader.Read
                    bTempBook = New Business.Book(CInt(dReader("BookId")), CBool(dReader("Active")), CStr(IIf(dReader("ISBN") Is DBNull.Value, String.Empty, dReader("ISBN"))), CStr(IIf(dReader("Title") Is DBNull.Value, String.Empty, dReader("Title"))), CShort(IIf(dReader("Year") Is DBNull.Value, 0, dReader("Year"))), CStr(IIf(dReader("Publisher") Is DBNull.Value, String.Empty, dReader("Publisher"))), Nothing, CStr(IIf(dReader("Filename") Is DBNull.Value, String.Empty, dReader("Filename"))), CInt(dReader("Size")), CDate(IIf(dReader("LastRead") Is DBNull.Value, DateTime.MinValue, dReader("LastRead"))), CInt(dReader("ReadCount")), CDate(dReader("Added")))

                    If dReader("CoverArt") IsNot DBNull.Value Then bTempBook.CoverArt = BytesToBitmap(CType(dReader("CoverArt"), Byte()))
                    ReturnArray.Add(bTempBook)
                Loop
            End Using
        End Using

        ' With no rows the function falls through and returns Nothing, not an empty array, so
        ' callers must check for Nothing.
        If ReturnArray.Count > 0 Then Return DirectCast(ReturnArray.ToArray(GetType(Business.Book)), Business.Book())

    End Function

    ''' <summary>
    ''' Loads all books, or only those with Active=True, returning Nothing when the table yields no
    ''' rows.
    ''' </summary>
    Public Shared Function SelectAll(ByVal ActiveOnly As Boolean) As Business.Book()

        Dim ReturnArray As New ArrayList

        Dim bTempBook As Business.Book

        Using tCmd As OleDbCommand = If(ActiveOnly, New OleDbCommand("SELECT * FROM Book WHERE Active=True", MyConnection), New OleDbCommand("SELECT * FROM Book", MyConnection))

            Using dReader As OleDbDataReader = tCmd.ExecuteReader()
                Do While dReader.Read
                    bTempBook = New Business.Book(CInt(dReader("BookId")), CBool(dReader("Active")), CStr(IIf(dReader("ISBN") Is DBNull.Value, String.Empty, dReader("ISBN"))), CStr(IIf(dReader("Title") Is DBNull.Value, String.Empty, dReader("Title"))), CShort(IIf(dReader("Year") Is DBNull.Value, 0, dReader("Year"))), CStr(IIf(dReader("Publisher") Is DBNull.Value, String.Empty, dReader("Publisher"))), Nothing, CStr(IIf(dReader("Filename") Is DBNull.Value, String.Empty, dReader("Filename"))), CInt(dReader("Size")), CDate(IIf(dReader("LastRead") Is DBNull.Value, DateTime.MinValue, dReader("LastRead"))), CInt(dReader("ReadCount")), CDate(dReader("Added")))

                    ' A 1x1 one-bit bitmap only records that a cover is stored, which avoids
                    ' decoding every image. A book loaded here and passed to Save writes that 1x1
                    ' image over its real cover.
                    If dReader("CoverArt") IsNot DBNull.Value Then bTempBook.CoverArt = New Bitmap(1, 1, PixelFormat.Format1bppIndexed)
                    ReturnArray.Add(bTempBook)
                Loop
            End Using
        End Using

        If ReturnArray.Count > 0 Then Return DirectCast(ReturnArray.ToArray(GetType(Business.Book)), Business.Book())

    End Function

    ''' <summary>
    ''' Finds active books whose title contains the text. With SearchFilePaths, the file path is
    ''' matched only for books that have no title.
    ''' </summary>
    Public Shared Function Search(ByVal Text As String, ByVal SearchFilePaths As Boolean) As Business.Book()

        Dim ReturnArray As New ArrayList

        Try
            Using tCmd As OleDbCommand = If(SearchFilePaths, New OleDbCommand("SELECT * FROM Book WHERE (Title LIKE @Text OR (Title IS NULL AND Filename LIKE @Text)) AND Active=True", MyConnection), New OleDbCommand("SELECT * FROM Book WHERE Title LIKE @Text AND Active=True", MyConnection))

                ' Wrapping the text in % makes LIKE match it anywhere: "Tolkien" becomes
                ' "%Tolkien%".
                tCmd.Parameters.Add("@Text", OleDbType.VarChar).Value = String.Format("%{0}%", Text)

                Using dReader As OleDbDataReader = tCmd.ExecuteReader()

                    Do While dReader.Read

                        Dim bTempBook As New Business.Book(CInt(dReader("BookId")), CBool(dReader("Active")), CStr(IIf(dReader("ISBN") Is DBNull.Value, String.Empty, dReader("ISBN"))), CStr(IIf(dReader("Title") Is DBNull.Value, String.Empty, dReader("Title"))), CShort(IIf(dReader("Year") Is DBNull.Value, 0, dReader("Year"))), CStr(IIf(dReader("Publisher") Is DBNull.Value, String.Empty, dReader("Publisher"))), Nothing, CStr(IIf(dReader("Filename") Is DBNull.Value, String.Empty, dReader("Filename"))), CInt(dReader("Size")), CDate(IIf(dReader("LastRead") Is DBNull.Value, DateTime.MinValue, dReader("LastRead"))), CInt(dReader("ReadCount")), CDate(dReader("Added")))

                        If dReader("CoverArt") IsNot DBNull.Value Then bTempBook.CoverArt = New Bitmap(1, 1, PixelFormat.Format1bppIndexed)
                        ReturnArray.Add(bTempBook)
                    Loop
                End Using
            End Using
        Catch ex As Exception
            ' Any failure is shown in a message box rather than raised, and the books read before
            ' it are still returned. With none read, the result is Nothing.
            MsgBox(ex.Message)
        End Try
        If ReturnArray.Count > 0 Then Return DirectCast(ReturnArray.ToArray(GetType(Business.Book)), Business.Book())

    End Function
#End Region

#Region "Deletion Functions"
    ''' <summary>
    ''' BookId 0 is the key of a book that has never been saved, so it is rejected before any SQL is
    ''' run.
    ''' </summary>
    Public Shared Sub Delete(ByVal BookId As Integer)

        If BookId = 0 Then
            Throw New Exception("Cannot delete Book object as it does not yet exist in the database.")
        Else
            Using tCmd As New OleDbCommand("DELETE FROM Book WHERE BookId=@BookId", MyConnection)
                tCmd.Parameters.Add("@BookId", OleDbType.Integer).Value = BookId

                tCmd.ExecuteNonQuery()
            End Using
        End If

    End Sub
#End Region

#Region "Save Function"
    ''' <summary>
    ''' Inserts the book when PKBookId is 0, otherwise updates it. Returns the book's key either
    ''' way.
    ''' </summary>
    Public Shared Function Save(ByVal BookInstance As Business.Book) As Integer

        Dim tCmd As OleDbCommand

        Try
            tCmd = New OleDbCommand("INSERT INTO Book(Active,ISBN,Title,[Year],Publisher,CoverArt,FileName,[Size],LastRead,ReadCount, Added) VALUES(@Active,@ISBN,@Title,@Year,@Publisher,@CoverArt,@FileName,@Size,@LastRead,@ReadCount, @Added)", MyConnection)

            With tCmd
                .Parameters.Add("@Active", OleDbType.Boolean).Value = BookInstance.Active
                ' Empty strings, a zero Year and DateTime.MinValue are written as NULL, matching
                ' how the selects read them back. Filename, Size, ReadCount and Added are written
                ' as they are.
                .Parameters.Add("@ISBN", OleDbType.VarChar).Value = IIf(BookInstance.ISBN = String.Empty, DBNull.Value, BookInstance.ISBN)
                .Parameters.Add("@Title", OleDbType.VarChar).Value = IIf(BookInstance.Title = String.Empty, DBNull.Value, BookInstance.Title)
                .Parameters.Add("@Year", OleDbType.Integer).Value = IIf(BookInstance.Year = 0, DBNull.Value, BookInstance.Year)
                .Parameters.Add("@Publisher", OleDbType.VarChar).Value = IIf(BookInstance.Publisher = String.Empty, DBNull.Value, BookInstance.Publisher)

                .Parameters.Add("@CoverArt", OleDbType.LongVarBinary).Value = IIf(BookInstance.CoverArt Is Nothing, DBNull.Value, BitmapToBytes(BookInstance.CoverArt))

                .Parameters.Add("@FileName", OleDbType.VarChar).Value = BookInstance.Filename
                .Parameters.Add("@Size", OleDbType.Integer).Value = BookInstance.Size
                .Parameters.Add("@LastRead", OleDbType.Date).Value = IIf(BookInstance.LastRead = DateTime.MinValue, DBNull.Value, BookInstance.LastRead)
                .Parameters.Add("@ReadCount", OleDbType.Integer).Value = BookInstance.ReadCount
                .Parameters.Add("@Added", OleDbType.Date).Value = BookInstance.Added

            End With

            ' OleDb binds parameters by position, not by name. The UPDATE therefore lists its
            ' columns in the same order the parameters were added for the INSERT, and @BookId is
            ' appended last to fill the WHERE clause.
            If BookInstance.PKBookId <> 0 Then
                tCmd.CommandText = "UPDATE Book SET Active=@Active,ISBN=@ISBN,Title=@Title,[Year]=@Year,Publisher=@Publisher,CoverArt=@CoverArt,Filename=@Filename,[Size]=@Size,LastRead=@LastRead,ReadCount=@ReadCount,Added=@Added WHERE BookId=@BookId"
                tCmd.Parameters.Add("@BookId", OleDbType.Integer).Value = BookInstance.PKBookId
            End If

            tCmd.ExecuteNonQuery()
            tCmd.Dispose()
            ' An update returns the id of the book it rewrote.
            If BookInstance.PKBookId <> 0 Then Return BookInstance.PKBookId

            ' @@IDENTITY on the same connection yields the autonumber just assigned by the INSERT.
            ' If it comes back NULL, the function falls through and returns 0.
            tCmd = New OleDbCommand("SELECT @@IDENTITY", MyConnection)
            Dim retObj As Object = tCmd.ExecuteScalar

            If retObj IsNot DBNull.Value Then
                Return CInt(retObj)
            End If
        Finally
            ' Disposes whichever command was created last. Exceptions from either command still
            ' propagate to the caller.
            If tCmd IsNot Nothing Then tCmd.Dispose()
        End Try
    End Function
#End Region

#Region "Other Functions"
    ''' <summary>
    ''' Returns Nothing for a Nothing array. Bytes that are not a valid image make Image.FromStream
    ''' throw.
    ''' </summary>
    Private Shared Function BytesToBitmap(ByVal tBytes() As Byte) As Bitmap

        Dim tStream As MemoryStream
        Dim tReturnValue As Bitmap

        If tBytes IsNot Nothing Then
            tStream = New MemoryStream(tBytes)
            ' A bitmap read from a stream needs that stream for its whole life, so the cover is
            ' copied into one of its own before the stream closes.
            Using tImage As Image = Image.FromStream(tStream)
                tReturnValue = New Bitmap(tImage)
            End Using
            tStream.Close()
        End If

        Return tReturnValue
    End Function
    Private Shared Function BitmapToBytes(ByVal tBitmap As Bitmap) As Byte()

        Dim tStream As MemoryStream
        Dim tBytes() As Byte

        If tBitmap IsNot Nothing Then
            tStream = New MemoryStream
            ' Covers are always encoded as PNG, whatever format the bitmap was loaded from, and a
            ' Nothing bitmap yields a Nothing array.
            tBitmap.Save(tStream, ImageFormat.Png)
            tBytes = tStream.ToArray()

            tStream.Close()
        End If

        Return tBytes

    End Function
#End Region

End Class
End Namespace
