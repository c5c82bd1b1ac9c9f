Imports System.Data.OleDb
Imports Microsoft.Win32

''' <summary>
''' What every test stands on: a new library database in its own temporary folder, and the steps
''' Common.Main takes after its integrity check. The test command gives Mono a temporary HOME, so
''' the preferences kept in its registry are the run's own.
''' </summary>
Public Module TestLibrary

    ''' <summary>
    ''' Points DataAccess.[Shared].MyConnection at a new library.dat in a new folder, created from
    ''' the schema the program ships, clears the saved preferences and the cache, and returns the
    ''' folder.
    ''' </summary>
    Public Function NewLibrary() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "MyEbookLibraryTest-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(TestLibrary).Assembly.Location), "library.sql"), Path.Combine(Folder, "library.sql"))
        DataAccess.[Shared].MyConnection.Close()
        DataAccess.[Shared].MyConnection = New OleDbConnection(String.Format("Provider=Microsoft.Jet.OLEDB.4.0; Data Source={0}\library.dat;Jet OLEDB:Database Password=DATABASE_PASSWORD;", Folder))
        DataAccess.[Shared].MyConnection.Open()
        Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\MyEbookLibrary", False)
        Common.ObjectCache = New Cache()
        Return Folder
    End Function

    ''' <summary>
    ''' Common.Main after its check: the preferences load, Main takes the saved bounds and shows,
    ''' and its Load runs the splash or loading form that fills the cache.
    ''' </summary>
    Public Function OpenMain() As Main
        Configuration.Load()
        Common.MainFormHandle = New Main()
        With Common.MainFormHandle
            .Left = CType(Configuration.WindowX, Integer)
            .Top = CType(Configuration.WindowY, Integer)
            .Width = CType(Configuration.WindowWidth, Integer)
            .Height = CType(Configuration.WindowHeight, Integer)
            .WindowState = Configuration.WindowState
            .Library_Listview.GridLines = Configuration.UseGridlines
            .TreeviewCover1.Width = Configuration.TreeWidth
        End With
        Common.MainFormHandle.Show()
        Application.DoEvents()
        Return Common.MainFormHandle
    End Function

    ''' <summary>
    ''' Writes an ebook file of a few bytes and returns its path.
    ''' </summary>
    Public Function NewEbook(ByVal Folder As String, ByVal Name As String) As String
        Dim Filename As String = Path.Combine(Folder, Name)
        File.WriteAllText(Filename, "ebook")
        Return Filename
    End Function

    ''' <summary>
    ''' Saves an active book for a file and caches it as LoadingLibrary would.
    ''' </summary>
    Public Function AddBook(ByVal Filename As String, Optional ByVal Title As String = "", Optional ByVal ISBN As String = "") As Book
        Dim NewBook As New Book(Filename, 1)
        NewBook.Title = Title
        NewBook.ISBN = ISBN
        NewBook.Added = Date.Now
        Dim SavedBook As Book = Book.Fetch(NewBook.Save())
        Common.ObjectCache.Books.Add(SavedBook)
        Return SavedBook
    End Function

    ''' <summary>
    ''' Runs Action once Condition holds, from a timer on the UI thread, so a test can act inside the
    ''' modal loop of a dialog that the code under test shows.
    ''' </summary>
    Public Sub WhenTrue(ByVal Condition As Func(Of Boolean), ByVal Action As Action)
        Dim Poll As New Timer
        Poll.Interval = 50
        AddHandler Poll.Tick, Sub()
                                  If Condition() Then
                                      Poll.Stop()
                                      Action()
                                  End If
                              End Sub
        Poll.Start()
    End Sub

    ''' <summary>
    ''' The first visible open form whose type is named TypeName, or Nothing.
    ''' </summary>
    Public Function FindForm(ByVal TypeName As String) As Form
        For Each OpenForm As Form In Application.OpenForms
            If OpenForm.GetType().Name = TypeName AndAlso OpenForm.Visible Then Return OpenForm
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs Action on the form named TypeName once it shows. The form is left out of finalization:
    ''' under Mono a dialog that still owns a closed message box lays itself out when finalized,
    ''' after its fonts were, and the exception on the finalizer thread ends the test run.
    ''' </summary>
    Public Sub WhenShown(ByVal TypeName As String, ByVal Action As Action(Of Form))
        WhenTrue(Function() FindForm(TypeName) IsNot Nothing, Sub()
                                                                 GC.SuppressFinalize(FindForm(TypeName))
                                                                 Action(FindForm(TypeName))
                                                             End Sub)
    End Sub

    ''' <summary>
    ''' Lets the UI thread run until Condition holds, or fails after ten seconds.
    ''' </summary>
    Public Sub WaitFor(ByVal Condition As Func(Of Boolean))
        Dim Deadline As Date = Date.Now.AddSeconds(10)
        Do Until Condition()
            If Date.Now > Deadline Then Throw New TimeoutException()
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Calls a control's protected On... method, as the control does when Windows reports the
    ''' event (a key, a click, a finished label edit, a drag).
    ''' </summary>
    Public Sub RaiseOn(ByVal Target As Control, ByVal Method As String, ByVal Args As EventArgs)
        Target.GetType().GetMethod(Method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Target, New Object() {Args})
    End Sub

    ''' <summary>
    ''' Answers the next message box with Result and returns, once it has been shown, the text it
    ''' showed through the returned list.
    ''' </summary>
    Public Function AnswerMessageBox(ByVal Result As DialogResult) As ArrayList
        Dim Texts As New ArrayList
        WhenShown("MessageBoxForm", Sub(Box As Form)
                                        Texts.Add(Box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Box))
                                        Box.DialogResult = Result
                                    End Sub)
        Return Texts
    End Function

End Module
