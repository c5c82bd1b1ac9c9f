' Keeps all user settings as shared fields with declared defaults and copies them to and from the
' current user's registry under SOFTWARE. Load must run before the settings are relied on, since
' until then every field holds its declared default. Save writes every field back, creating the
' key on first use. A value missing from the registry leaves its default in place, so a new
' setting needs a default here, a read in Load and a write in Save under the same value name.
' Other code reads the fields directly; for example, Book.Search reads SearchFilePathForSearchText
' on each call.
Option Strict On
Option Explicit On 

Imports Microsoft.Win32

Namespace Business
    Public Class Configuration

        Public Enum eLocation
            UK = 0
            US = 1
            FR = 2
            DE = 3
            CA = 4
            WD = 5
        End Enum

        Public Enum eMissingInformationIndicator
            NA = 0
            Hyphen = 1
            Blank = 2
        End Enum

        ''' <summary>
        ''' Nested holder for the per-format scan switches and two library-update flags. Its fields
        ''' are shared, so there is one set for the whole process, and Load and Save read and write
        ''' them alongside the outer settings.
        ''' </summary>
        Public Class UpdateLibraryOptions
            Public Shared AddPreviouslyDeleted As Boolean = False
            Public Shared ExtractIsbnFromFilename As Boolean = True
            Public Shared ScanPdf As Boolean = True
            Public Shared ScanChm As Boolean = True
            Public Shared ScanLit As Boolean = True
            Public Shared ScanDoc As Boolean = False
            Public Shared ScanHtml As Boolean = False
            Public Shared ScanRtf As Boolean = False
            Public Shared ScanTxt As Boolean = False
            Public Shared ScanDjvu As Boolean = False
            Public Shared ScanPdb As Boolean = False
            Public Shared ScanPrc As Boolean = False
            Public Shared ScanLrf As Boolean = False
        End Class

        ''' <summary>
        ''' Stays Nothing when no value was stored; Save then deletes the registry value instead of
        ''' writing one.
        ''' </summary>
        Public Shared EbookLocations() As String
        Public Shared Location As eLocation = eLocation.WD
        Public Shared UseGridlines As Boolean = False
        Public Shared DisplaySplash As Boolean = True
        Public Shared TreeWidth As Integer = 185
        Public Shared MissingInformationIndicator As eMissingInformationIndicator = eMissingInformationIndicator.NA
        Public Shared RemoveISBNFromClipboard As Boolean = True
        Public Shared SearchFilePathForSearchText As Boolean = False
        Public Shared UseProxy As Boolean = False
        Public Shared UseIEProxySettings As Boolean = True
        Public Shared ProxyAddress As String = String.Empty
        Public Shared ProxyPort As Integer
        ''' <summary>
        ''' FormWindowState and SortOrder are Windows Forms enums. Like the two enums above, they
        ''' are written by name and parsed back by name.
        ''' </summary>
        Public Shared WindowState As FormWindowState = FormWindowState.Normal
        Public Shared WindowX As Short = 0
        Public Shared WindowY As Short = 0
        Public Shared WindowWidth As Short = 640
        Public Shared WindowHeight As Short = 480
        ''' <summary>
        ''' Held as a Byte, so the CByte conversion in Load accepts only stored values from 0 to
        ''' 255.
        ''' </summary>
        Public Shared ColumnSort As Byte = 2
        Public Shared ColumnSortOrder As SortOrder = SortOrder.Ascending
        Public Shared AccessKey As String = String.Empty

        Public Shared Sub Load()
            ' OpenSubKey without the writable flag opens the key read-only and returns Nothing
            ' when it doesn't exist, as before the first Save. In that case every field keeps its
            ' default.
            Dim Key As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\MyEbookLibrary")

            If Key IsNot Nothing Then
                ' Save writes this as a string array, which the registry keeps as a multi-string
                ' value, so DirectCast to String() matches what Save produced.
                If Key.GetValue("EbookLocations") IsNot Nothing Then EbookLocations = DirectCast(Key.GetValue("EbookLocations"), String())
                If Key.GetValue("AddPreviouslyDeleted") IsNot Nothing Then UpdateLibraryOptions.AddPreviouslyDeleted = CBool(Key.GetValue("AddPreviouslyDeleted"))
                If Key.GetValue("ExtractIsbnFromFilename") IsNot Nothing Then UpdateLibraryOptions.ExtractIsbnFromFilename = CBool(Key.GetValue("ExtractIsbnFromFilename"))
                If Key.GetValue("ScanPdf") IsNot Nothing Then UpdateLibraryOptions.ScanPdf = CBool(Key.GetValue("ScanPdf"))
                If Key.GetValue("ScanChm") IsNot Nothing Then UpdateLibraryOptions.ScanChm = CBool(Key.GetValue("ScanChm"))
                If Key.GetValue("ScanLit") IsNot Nothing Then UpdateLibraryOptions.ScanLit = CBool(Key.GetValue("ScanLit"))
                If Key.GetValue("ScanDoc") IsNot Nothing Then UpdateLibraryOptions.ScanDoc = CBool(Key.GetValue("ScanDoc"))
                If Key.GetValue("ScanHtml") IsNot Nothing Then UpdateLibraryOptions.ScanHtml = CBool(Key.GetValue("ScanHtml"))
                If Key.GetValue("ScanRtf") IsNot Nothing Then UpdateLibraryOptions.ScanRtf = CBool(Key.GetValue("ScanRtf"))
                If Key.GetValue("ScanTxt") IsNot Nothing Then UpdateLibraryOptions.ScanTxt = CBool(Key.GetValue("ScanTxt"))
                If Key.GetValue("ScanDjvu") IsNot Nothing Then UpdateLibraryOptions.ScanDjvu = CBool(Key.GetValue("ScanDjvu"))
                If Key.GetValue("ScanPdb") IsNot Nothing Then UpdateLibraryOptions.ScanPdb = CBool(Key.GetValue("ScanPdb"))
                If Key.GetValue("ScanPrc") IsNot Nothing Then UpdateLibraryOptions.ScanPrc = CBool(Key.GetValue("ScanPrc"))
                If Key.GetValue("ScanLrf") IsNot Nothing Then UpdateLibraryOptions.ScanLrf = CBool(Key.GetValue("ScanLrf"))
                ' SetValue stores an enum as its name, so Save writes eLocation.WD as "WD" and
                ' Enum.Parse turns "WD" back into eLocation.WD. An unrecognised name throws, and
                ' the empty Catch keeps the current value.
                If Key.GetValue("Location") IsNot Nothing Then
                    Try
                        Location = CType([Enum].Parse(GetType(eLocation), CStr(Key.GetValue("Location"))), eLocation)
                    Catch ex As Exception
                    End Try
                End If
                If Key.GetValue("UseGridlines") IsNot Nothing Then UseGridlines = CBool(Key.GetValue("UseGridlines"))
                If Key.GetValue("DisplaySplash") IsNot Nothing Then DisplaySplash = CBool(Key.GetValue("DisplaySplash"))
                ' SetValue stores Integers as DWORD values that come back boxed as Integer for
                ' CInt. Booleans and Shorts are stored as text such as "True" or "480" and
                ' converted back by CBool and CShort.
                If Key.GetValue("TreeWidth") IsNot Nothing Then TreeWidth = CInt(Key.GetValue("TreeWidth"))
                If Key.GetValue("MissingInformationIndicator") IsNot Nothing Then
                    Try
                        MissingInformationIndicator = CType([Enum].Parse(GetType(eMissingInformationIndicator), CStr(Key.GetValue("MissingInformationIndicator"))), eMissingInformationIndicator)
                    Catch ex As Exception
                    End Try
                End If
                If Key.GetValue("RemoveISBNFromClipboard") IsNot Nothing Then RemoveISBNFromClipboard = CBool(Key.GetValue("RemoveISBNFromClipboard"))
                If Key.GetValue("SearchFilePathForSearchText") IsNot Nothing Then SearchFilePathForSearchText = CBool(Key.GetValue("SearchFilePathForSearchText"))
                If Key.GetValue("UseProxy") IsNot Nothing Then UseProxy = CBool(Key.GetValue("UseProxy"))
                If Key.GetValue("UseIEProxySettings") IsNot Nothing Then UseIEProxySettings = CBool(Key.GetValue("UseIEProxySettings"))
                If Key.GetValue("ProxyAddress") IsNot Nothing Then ProxyAddress = CStr(Key.GetValue("ProxyAddress"))
                If Key.GetValue("ProxyPort") IsNot Nothing Then ProxyPort = CInt(Key.GetValue("ProxyPort"))
                If Key.GetValue("WindowState") IsNot Nothing Then
                    Try
                        WindowState = CType([Enum].Parse(GetType(FormWindowState), CStr(Key.GetValue("WindowState"))), FormWindowState)
                    Catch ex As Exception
                    End Try
                End If
                If Key.GetValue("WindowX") IsNot Nothing Then WindowX = CShort(Key.GetValue("WindowX"))
                If Key.GetValue("WindowY") IsNot Nothing Then WindowY = CShort(Key.GetValue("WindowY"))
                If Key.GetValue("WindowWidth") IsNot Nothing Then WindowWidth = CShort(Key.GetValue("WindowWidth"))
                If Key.GetValue("WindowHeight") IsNot Nothing Then WindowHeight = CShort(Key.GetValue("WindowHeight"))
                If Key.GetValue("ColumnSort") IsNot Nothing Then ColumnSort = CByte(Key.GetValue("ColumnSort"))
                If Key.GetValue("ColumnSortOrder") IsNot Nothing Then
                    Try
                        ColumnSortOrder = CType([Enum].Parse(GetType(SortOrder), CStr(Key.GetValue("ColumnSortOrder"))), SortOrder)
                    Catch ex As Exception
                    End Try
                End If
                If Key.GetValue("AccessKey") IsNot Nothing Then AccessKey = CStr(Key.GetValue("AccessKey"))

                ' Closing releases the registry handle; it sits inside the If because Key is
                ' Nothing when the subkey was missing.
                Key.Close()
            End If
        End Sub

        Public Shared Sub Save()
            ' Passing True opens the key for writing, which the SetValue and DeleteValue calls
            ' below require.
            Dim Key As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\MyEbookLibrary", True)

            If Key Is Nothing Then
                'Does the registry directory exist?
                'If not then create it for storing configuration information
                Dim Software As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE", True)
                ' CreateSubKey returns the new key already open for writing, so the calls below
                ' use it directly; the SOFTWARE handle is closed straight away because only the
                ' subkey is needed.
                Key = Software.CreateSubKey("MyEbookLibrary")
                Software.Close()
            End If

            If EbookLocations IsNot Nothing Then
                Key.SetValue("EbookLocations", EbookLocations)
            Else
                ' The False argument stops DeleteValue from throwing when the value is already
                ' absent, so a second save with no locations still succeeds.
                Key.DeleteValue("EbookLocations", False)
            End If
            Key.SetValue("AddPreviouslyDeleted", UpdateLibraryOptions.AddPreviouslyDeleted)
            Key.SetValue("ExtractIsbnFromFilename", UpdateLibraryOptions.ExtractIsbnFromFilename)
            Key.SetValue("ScanPdf", UpdateLibraryOptions.ScanPdf)
            Key.SetValue("ScanChm", UpdateLibraryOptions.ScanChm)
            Key.SetValue("ScanLit", UpdateLibraryOptions.ScanLit)
            Key.SetValue("ScanDoc", UpdateLibraryOptions.ScanDoc)
            Key.SetValue("ScanHtml", UpdateLibraryOptions.ScanHtml)
            Key.SetValue("ScanRtf", UpdateLibraryOptions.ScanRtf)
            Key.SetValue("ScanTxt", UpdateLibraryOptions.ScanTxt)
            Key.SetValue("ScanDjvu", UpdateLibraryOptions.ScanDjvu)
            Key.SetValue("ScanPdb", UpdateLibraryOptions.ScanPdb)
            Key.SetValue("ScanPrc", UpdateLibraryOptions.ScanPrc)
            Key.SetValue("ScanLrf", UpdateLibraryOptions.ScanLrf)
            ' Enum fields such as Location are saved by name, which is the form the Enum.Parse
            ' calls in Load expect.
            Key.SetValue("Location", Location)
            Key.SetValue("UseGridlines", UseGridlines)
            Key.SetValue("DisplaySplash", DisplaySplash)
            Key.SetValue("TreeWidth", TreeWidth)
            Key.SetValue("MissingInformationIndicator", MissingInformationIndicator)
            Key.SetValue("RemoveISBNFromClipboard", RemoveISBNFromClipboard)
            Key.SetValue("SearchFilePathForSearchText", SearchFilePathForSearchText)
            Key.SetValue("UseProxy", UseProxy)
            Key.SetValue("UseIEProxySettings", UseIEProxySettings)
            Key.SetValue("ProxyAddress", ProxyAddress)
            Key.SetValue("ProxyPort", ProxyPort)
            Key.SetValue("WindowState", WindowState)
            Key.SetValue("WindowX", WindowX)
            Key.SetValue("WindowY", WindowY)
            Key.SetValue("WindowWidth", WindowWidth)
            Key.SetValue("WindowHeight", WindowHeight)
            Key.SetValue("ColumnSort", ColumnSort)
            Key.SetValue("ColumnSortOrder", ColumnSortOrder)
            Key.SetValue("AccessKey", AccessKey)

            ' Close flushes any pending changes and releases the key handle opened or created
            ' above.
            Key.Close()
        End Sub

    End Class

End Namespace
