Imports System.Diagnostics
Imports System.Net.Sockets

''' <summary>
''' Download Book Info: GetBookDetails against the ISBN lookup stand-in, reached through the proxy
''' preference.
''' </summary>
Public Class LookupTests

    <Fact>
    Public Sub GetBookDetailsFillsFromTheCatalogueAndEndsEmptyForAnUnknownIsbn()
        Dim Folder As String = NewLibrary()
        Dim Cover As String = Path.Combine(Folder, "cover.jpg")
        ' The catalogue points to this 30 by 40 JPEG as the cover, and the downloaded cover art
        ' must match its size.
        Call New Bitmap(30, 40).Save(Cover, Imaging.ImageFormat.Jpeg)
        Dim Catalogue As String = Path.Combine(Folder, "catalogue.txt")
        ' This is one tab-separated line: ISBN, title, authors split by semicolons, year,
        ' publisher and cover path.
        File.WriteAllLines(Catalogue, {String.Join(vbTab, "0306406152", "Known Title", "Ann;Bob", "1999", "Known Press", Cover)})
        ' Binding to port 0 lets the system choose a free port, which is read and then released
        ' for the service to use.
        Dim Free As New TcpListener(Net.IPAddress.Loopback, 0)
        Free.Start()
        Dim Port As Integer = CType(Free.LocalEndpoint, Net.IPEndPoint).Port
        Free.Stop()
        ' The service runs under mono with the port and the catalogue path as arguments. Its
        ' output is redirected so that its first line can be awaited.
        Dim Service As Process = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" {1} ""{2}""", Path.Combine(Path.GetDirectoryName(GetType(TestLibrary).Assembly.Location), "IsbnLookupService.exe"), Port, Catalogue)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            ' Reading one line waits until the service has written output before any request is
            ' made.
            Service.StandardOutput.ReadLine()
            ' Pointing the proxy at the service's port sends the lookup requests to it.
            Configuration.UseProxy = True
            Configuration.UseIEProxySettings = False
            Configuration.ProxyAddress = "127.0.0.1"
            Configuration.ProxyPort = Port

            Dim Known As New GetBookDetails()
            Known.ISBN = "0306406152"
            ' For a known ISBN the dialog is expected to close by itself once the details have
            ' arrived.
            Known.ShowDialog()
            Assert.Equal("Known Title", Known.BookDetails.Title)
            Assert.Equal(New String() {"Ann", "Bob"}, Known.BookDetails.Authors)
            Assert.Equal(CShort(1999), Known.BookDetails.Year)
            Assert.Equal("Known Press", Known.BookDetails.Publisher)
            Assert.Equal(New Size(30, 40), Known.CoverArt.Size)

            Dim Unknown As New GetBookDetails()
            Unknown.ISBN = "9780306406157"
            ' For an unknown ISBN the dialog stays open, so Close is clicked once it shows. The
            ' last log line gives the reason.
            WhenTrue(Function() Unknown.Close_Button.Visible, Sub() Unknown.Close_Button.PerformClick())
            Unknown.ShowDialog()
            Assert.Null(Unknown.BookDetails)
            Assert.Equal("No book was found for ISBN 9780306406157.", Unknown.Log_Listview.Items(Unknown.Log_Listview.Items.Count - 1).Text)
        Finally
            ' Finally turns the proxy off and kills the service even when an assertion fails.
            Configuration.UseProxy = False
            Service.Kill()
        End Try
    End Sub

End Class
