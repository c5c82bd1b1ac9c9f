' Shows the library-update options held in the shared Business.Configuration and lets the user
' store changed choices as the new defaults. On Load, each stored option is copied into its
' checkbox, and the configured ebook locations are listed. Clicking SaveDefault_Button copies
' every checkbox back into the same option and then calls Business.Configuration.Save. Checkbox
' changes reach the configuration only through that click.
Imports System
Imports System.Windows.Forms
Public Class UpdateLibrary

    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent creates the list box and checkboxes that both handlers read and write,
    ''' so it must run before Load fires.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' The locations list box is filled only here, and the save handler never reads it back, so it
    ''' works as a display of the configured folders.
    ''' </summary>
    Private Sub UpdateLibrary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LocationsToScan_Listbox.Items.AddRange(Business.Configuration.EbookLocations)
        AddPreviouslyDeleted_Checkbox.Checked = Business.Configuration.UpdateLibraryOptions.AddPreviouslyDeleted
        ExtractISBNFromFilename_Checkbox.Checked = Business.Configuration.UpdateLibraryOptions.ExtractIsbnFromFilename

        ' Each file-type checkbox mirrors exactly one Scan option, and the save handler writes the
        ' same pairs back.
        PDF_Checkbox.Checked = Business.Configuration.UpdateLibraryOptions.ScanPdf
        CHM_Checkbox.Checked = Business.Configuration.UpdateLibraryOptions.ScanChm
        LIT_Checkbox.Checked = Business.Configuration.UpdateLibraryOptions.ScanLit
        DOC_Checkbox.Checked = Business.Configuration.UpdateLibraryOptions.ScanDoc
        HTML_Checkbox.Checked = Business.Configuration.UpdateLibraryOptions.ScanHtml
        RTF_Checkbox.Checked = Business.Configuration.UpdateLibraryOptions.ScanRtf
        TXT_Checkbox.Checked = Business.Configuration.UpdateLibraryOptions.ScanTxt
        DJVU_Checkbox.Checked = Business.Configuration.UpdateLibraryOptions.ScanDjvu
        PDB_Checkbox.Checked = Business.Configuration.UpdateLibraryOptions.ScanPdb
        PRC_Checkbox.Checked = Business.Configuration.UpdateLibraryOptions.ScanPrc
        LRF_Checkbox.Checked = Business.Configuration.UpdateLibraryOptions.ScanLrf
    End Sub

    ''' <summary>
    ''' Every option shown on Load is written back here, so any option left out would keep its
    ''' earlier stored value.
    ''' </summary>
    Private Sub SaveDefault_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveDefault_Button.Click
        Business.Configuration.UpdateLibraryOptions.AddPreviouslyDeleted = AddPreviouslyDeleted_Checkbox.Checked
        Business.Configuration.UpdateLibraryOptions.ExtractIsbnFromFilename = ExtractISBNFromFilename_Checkbox.Checked

        Business.Configuration.UpdateLibraryOptions.ScanPdf = PDF_Checkbox.Checked
        Business.Configuration.UpdateLibraryOptions.ScanChm = CHM_Checkbox.Checked
        Business.Configuration.UpdateLibraryOptions.ScanLit = LIT_Checkbox.Checked
        Business.Configuration.UpdateLibraryOptions.ScanDoc = DOC_Checkbox.Checked
        Business.Configuration.UpdateLibraryOptions.ScanHtml = HTML_Checkbox.Checked
        Business.Configuration.UpdateLibraryOptions.ScanRtf = RTF_Checkbox.Checked
        Business.Configuration.UpdateLibraryOptions.ScanTxt = TXT_Checkbox.Checked
        Business.Configuration.UpdateLibraryOptions.ScanDjvu = DJVU_Checkbox.Checked
        Business.Configuration.UpdateLibraryOptions.ScanPdb = PDB_Checkbox.Checked
        Business.Configuration.UpdateLibraryOptions.ScanPrc = PRC_Checkbox.Checked
        Business.Configuration.UpdateLibraryOptions.ScanLrf = LRF_Checkbox.Checked

        ' Save runs after all the assignments, so the stored configuration holds the values just
        ' read from the checkboxes.
        Business.Configuration.Save()
    End Sub

End Class
