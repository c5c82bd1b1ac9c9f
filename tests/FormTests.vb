''' <summary>
''' The forms' and controls' resources.
''' </summary>
Public Class FormTests

    <Fact>
    Public Sub EveryFormAndControlBuildsAndShows()
        Dim Folder As String = NewLibrary()
        AddBook(NewEbook(Folder, "a.pdf"))
        ' Lookups go through a proxy on the loopback address, so showing GetBookDetails makes no
        ' outside request. The proxy is switched off again before Main opens.
        Configuration.UseProxy = True
        Configuration.UseIEProxySettings = False
        Configuration.ProxyAddress = "127.0.0.1"
        Configuration.ProxyPort = 1
        Dim Lookup As New GetBookDetails()
        Lookup.ISBN = "0306406152"
        ' Forms are shown as they are. Plain controls have no window of their own, so each is
        ' first put on a new host Form.
        Dim Controls As Control() = {New About(), New DuplicateChoice(), Lookup, New ISBNTool(), New RemoveFromLibrary(), New Preferences(), New AddToCollection(), New TopBar(), New TreeviewCover(), New DropdownButton(), New ThumbnailControl()}
        For Each Shown As Control In Controls
            Dim Host As Form = TryCast(Shown, Form)
            If Host Is Nothing Then
                Host = New Form()
                Host.Controls.Add(Shown)
            End If
            Host.Show()
            Application.DoEvents()
            ' The type name is the failure message, so a failure names the control that did not
            ' show.
            Assert.True(Shown.Visible, Shown.GetType().Name)
            ' The lookup starts when the form is shown. Waiting for its Close button lets the
            ' lookup finish before the host closes.
            If Shown Is Lookup Then WaitFor(Function() Lookup.Close_Button.Visible)
            Host.Close()
        Next
        Configuration.UseProxy = False
        Using MainForm As Main = OpenMain()
            MainForm.Library_Listview.Items(0).Selected = True
            ' A row is selected first, as it is when the editor is opened from the menu.
            Using Editor As New EditBookInformation()
                Editor.Show()
                Application.DoEvents()
                Assert.True(Editor.Visible)
            End Using
            Assert.Equal(2, MainForm.ImageList1.Images.Count)
            Assert.Equal(12, MainForm.TreeviewCover1.ImageList1.Images.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ThumbnailsFitTheControlAndWithoutAPictureShowTheNoCoverPlaceholder()
        Dim Thumbnail As New ThumbnailControl()
        Thumbnail.Size = New Size(152, 144)
        Thumbnail.DisplayThumbnail(Nothing)
        Assert.NotNull(Thumbnail.Image)
        Thumbnail.DisplayThumbnail(New Bitmap(300, 100))
        ' The expected sizes keep the aspect ratio. A width of 142 turns 300x100 into 142x47, and
        ' a width of 50 turns 100x200 into 50x100.
        Assert.Equal(New Size(142, 47), Thumbnail.Image.Size)
        Thumbnail.Size = New Size(60, 144)
        Thumbnail.DisplayThumbnail(New Bitmap(100, 200))
        Assert.Equal(New Size(50, 100), Thumbnail.Image.Size)
    End Sub

End Class
