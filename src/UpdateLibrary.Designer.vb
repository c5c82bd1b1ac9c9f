<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdateLibrary
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Scan_Button As System.Windows.Forms.Button
    Friend WithEvents LocationsToScan_Listbox As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents PDF_Checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents CHM_Checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents LIT_Checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents DOC_Checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents HTML_Checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents TXT_Checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents RTF_Checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents AddPreviouslyDeleted_Checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents AutoDownloadBookInformation_Checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents ExtractISBNFromContent_Checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents SaveDefault_Button As System.Windows.Forms.Button
    Friend WithEvents ExtractISBNFromFilename_Checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents DJVU_Checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents PDB_Checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents PRC_Checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents LRF_Checkbox As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LocationsToScan_Listbox = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.AddPreviouslyDeleted_Checkbox = New System.Windows.Forms.CheckBox()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Scan_Button = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ExtractISBNFromFilename_Checkbox = New System.Windows.Forms.CheckBox()
        Me.AutoDownloadBookInformation_Checkbox = New System.Windows.Forms.CheckBox()
        Me.ExtractISBNFromContent_Checkbox = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.PRC_Checkbox = New System.Windows.Forms.CheckBox()
        Me.PDB_Checkbox = New System.Windows.Forms.CheckBox()
        Me.DJVU_Checkbox = New System.Windows.Forms.CheckBox()
        Me.TXT_Checkbox = New System.Windows.Forms.CheckBox()
        Me.RTF_Checkbox = New System.Windows.Forms.CheckBox()
        Me.HTML_Checkbox = New System.Windows.Forms.CheckBox()
        Me.DOC_Checkbox = New System.Windows.Forms.CheckBox()
        Me.LIT_Checkbox = New System.Windows.Forms.CheckBox()
        Me.CHM_Checkbox = New System.Windows.Forms.CheckBox()
        Me.PDF_Checkbox = New System.Windows.Forms.CheckBox()
        Me.SaveDefault_Button = New System.Windows.Forms.Button()
        Me.LRF_Checkbox = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(8, 136)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(242, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "The following locations will be scanned for files:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LocationsToScan_Listbox)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(8, 160)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(496, 128)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Locations to Scan"
        '
        'LocationsToScan_Listbox
        '
        Me.LocationsToScan_Listbox.HorizontalScrollbar = True
        Me.LocationsToScan_Listbox.ItemHeight = 14
        Me.LocationsToScan_Listbox.Location = New System.Drawing.Point(8, 16)
        Me.LocationsToScan_Listbox.Name = "LocationsToScan_Listbox"
        Me.LocationsToScan_Listbox.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.LocationsToScan_Listbox.Size = New System.Drawing.Size(480, 102)
        Me.LocationsToScan_Listbox.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(8, 304)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(343, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "These locations can be modifed using the Tools/Preferences menu."
        '
        'AddPreviouslyDeleted_Checkbox
        '
        Me.AddPreviouslyDeleted_Checkbox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.AddPreviouslyDeleted_Checkbox.Location = New System.Drawing.Point(16, 24)
        Me.AddPreviouslyDeleted_Checkbox.Name = "AddPreviouslyDeleted_Checkbox"
        Me.AddPreviouslyDeleted_Checkbox.Size = New System.Drawing.Size(280, 16)
        Me.AddPreviouslyDeleted_Checkbox.TabIndex = 3
        Me.AddPreviouslyDeleted_Checkbox.Text = "Add those Ebooks previously deleted from the library."
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(424, 376)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 24)
        Me.Cancel_Button.TabIndex = 4
        Me.Cancel_Button.Text = "Cancel"
        '
        'Scan_Button
        '
        Me.Scan_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Scan_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Scan_Button.Location = New System.Drawing.Point(336, 376)
        Me.Scan_Button.Name = "Scan_Button"
        Me.Scan_Button.Size = New System.Drawing.Size(80, 24)
        Me.Scan_Button.TabIndex = 5
        Me.Scan_Button.Text = "Scan"
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(8, 328)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(496, 32)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "During the scan, new Ebooks will be added to the library, and Ebooks currently in the library that have been moved or deleted from disk, will be removed."
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ExtractISBNFromFilename_Checkbox)
        Me.GroupBox2.Controls.Add(Me.AddPreviouslyDeleted_Checkbox)
        Me.GroupBox2.Controls.Add(Me.AutoDownloadBookInformation_Checkbox)
        Me.GroupBox2.Controls.Add(Me.ExtractISBNFromContent_Checkbox)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(304, 112)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Scan Options"
        '
        'ExtractISBNFromFilename_Checkbox
        '
        Me.ExtractISBNFromFilename_Checkbox.Checked = True
        Me.ExtractISBNFromFilename_Checkbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ExtractISBNFromFilename_Checkbox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ExtractISBNFromFilename_Checkbox.Location = New System.Drawing.Point(16, 48)
        Me.ExtractISBNFromFilename_Checkbox.Name = "ExtractISBNFromFilename_Checkbox"
        Me.ExtractISBNFromFilename_Checkbox.Size = New System.Drawing.Size(280, 16)
        Me.ExtractISBNFromFilename_Checkbox.TabIndex = 9
        Me.ExtractISBNFromFilename_Checkbox.Text = "Attempt to extract ISBN from filename."
        '
        'AutoDownloadBookInformation_Checkbox
        '
        Me.AutoDownloadBookInformation_Checkbox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.AutoDownloadBookInformation_Checkbox.Location = New System.Drawing.Point(16, 80)
        Me.AutoDownloadBookInformation_Checkbox.Name = "AutoDownloadBookInformation_Checkbox"
        Me.AutoDownloadBookInformation_Checkbox.Size = New System.Drawing.Size(280, 16)
        Me.AutoDownloadBookInformation_Checkbox.TabIndex = 8
        Me.AutoDownloadBookInformation_Checkbox.Text = "Auto download book information for identified ISBNs."
        Me.AutoDownloadBookInformation_Checkbox.Visible = False
        '
        'ExtractISBNFromContent_Checkbox
        '
        Me.ExtractISBNFromContent_Checkbox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ExtractISBNFromContent_Checkbox.Location = New System.Drawing.Point(16, 64)
        Me.ExtractISBNFromContent_Checkbox.Name = "ExtractISBNFromContent_Checkbox"
        Me.ExtractISBNFromContent_Checkbox.Size = New System.Drawing.Size(280, 16)
        Me.ExtractISBNFromContent_Checkbox.TabIndex = 8
        Me.ExtractISBNFromContent_Checkbox.Text = "Attempt to extract ISBN from file content."
        Me.ExtractISBNFromContent_Checkbox.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.LRF_Checkbox)
        Me.GroupBox3.Controls.Add(Me.PRC_Checkbox)
        Me.GroupBox3.Controls.Add(Me.PDB_Checkbox)
        Me.GroupBox3.Controls.Add(Me.DJVU_Checkbox)
        Me.GroupBox3.Controls.Add(Me.TXT_Checkbox)
        Me.GroupBox3.Controls.Add(Me.RTF_Checkbox)
        Me.GroupBox3.Controls.Add(Me.HTML_Checkbox)
        Me.GroupBox3.Controls.Add(Me.DOC_Checkbox)
        Me.GroupBox3.Controls.Add(Me.LIT_Checkbox)
        Me.GroupBox3.Controls.Add(Me.CHM_Checkbox)
        Me.GroupBox3.Controls.Add(Me.PDF_Checkbox)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(328, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(176, 112)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Filetypes To Scan"
        '
        'PRC_Checkbox
        '
        Me.PRC_Checkbox.Checked = True
        Me.PRC_Checkbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PRC_Checkbox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PRC_Checkbox.Location = New System.Drawing.Point(64, 88)
        Me.PRC_Checkbox.Name = "PRC_Checkbox"
        Me.PRC_Checkbox.Size = New System.Drawing.Size(56, 16)
        Me.PRC_Checkbox.TabIndex = 9
        Me.PRC_Checkbox.Text = "PRC"
        '
        'PDB_Checkbox
        '
        Me.PDB_Checkbox.Checked = True
        Me.PDB_Checkbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PDB_Checkbox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PDB_Checkbox.Location = New System.Drawing.Point(64, 72)
        Me.PDB_Checkbox.Name = "PDB_Checkbox"
        Me.PDB_Checkbox.Size = New System.Drawing.Size(56, 16)
        Me.PDB_Checkbox.TabIndex = 8
        Me.PDB_Checkbox.Text = "PDB"
        '
        'DJVU_Checkbox
        '
        Me.DJVU_Checkbox.Checked = True
        Me.DJVU_Checkbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DJVU_Checkbox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.DJVU_Checkbox.Location = New System.Drawing.Point(64, 56)
        Me.DJVU_Checkbox.Name = "DJVU_Checkbox"
        Me.DJVU_Checkbox.Size = New System.Drawing.Size(56, 16)
        Me.DJVU_Checkbox.TabIndex = 7
        Me.DJVU_Checkbox.Text = "DJVU"
        '
        'TXT_Checkbox
        '
        Me.TXT_Checkbox.Checked = True
        Me.TXT_Checkbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TXT_Checkbox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.TXT_Checkbox.Location = New System.Drawing.Point(64, 40)
        Me.TXT_Checkbox.Name = "TXT_Checkbox"
        Me.TXT_Checkbox.Size = New System.Drawing.Size(56, 16)
        Me.TXT_Checkbox.TabIndex = 6
        Me.TXT_Checkbox.Text = "TXT"
        '
        'RTF_Checkbox
        '
        Me.RTF_Checkbox.Checked = True
        Me.RTF_Checkbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RTF_Checkbox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RTF_Checkbox.Location = New System.Drawing.Point(64, 24)
        Me.RTF_Checkbox.Name = "RTF_Checkbox"
        Me.RTF_Checkbox.Size = New System.Drawing.Size(56, 16)
        Me.RTF_Checkbox.TabIndex = 5
        Me.RTF_Checkbox.Text = "RTF"
        '
        'HTML_Checkbox
        '
        Me.HTML_Checkbox.Checked = True
        Me.HTML_Checkbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.HTML_Checkbox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.HTML_Checkbox.Location = New System.Drawing.Point(8, 88)
        Me.HTML_Checkbox.Name = "HTML_Checkbox"
        Me.HTML_Checkbox.Size = New System.Drawing.Size(56, 16)
        Me.HTML_Checkbox.TabIndex = 4
        Me.HTML_Checkbox.Text = "HTML"
        '
        'DOC_Checkbox
        '
        Me.DOC_Checkbox.Checked = True
        Me.DOC_Checkbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DOC_Checkbox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.DOC_Checkbox.Location = New System.Drawing.Point(8, 72)
        Me.DOC_Checkbox.Name = "DOC_Checkbox"
        Me.DOC_Checkbox.Size = New System.Drawing.Size(56, 16)
        Me.DOC_Checkbox.TabIndex = 3
        Me.DOC_Checkbox.Text = "DOC"
        '
        'LIT_Checkbox
        '
        Me.LIT_Checkbox.Checked = True
        Me.LIT_Checkbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LIT_Checkbox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LIT_Checkbox.Location = New System.Drawing.Point(8, 56)
        Me.LIT_Checkbox.Name = "LIT_Checkbox"
        Me.LIT_Checkbox.Size = New System.Drawing.Size(56, 16)
        Me.LIT_Checkbox.TabIndex = 2
        Me.LIT_Checkbox.Text = "LIT"
        '
        'CHM_Checkbox
        '
        Me.CHM_Checkbox.Checked = True
        Me.CHM_Checkbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHM_Checkbox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CHM_Checkbox.Location = New System.Drawing.Point(8, 40)
        Me.CHM_Checkbox.Name = "CHM_Checkbox"
        Me.CHM_Checkbox.Size = New System.Drawing.Size(56, 16)
        Me.CHM_Checkbox.TabIndex = 1
        Me.CHM_Checkbox.Text = "CHM"
        '
        'PDF_Checkbox
        '
        Me.PDF_Checkbox.Checked = True
        Me.PDF_Checkbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PDF_Checkbox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.PDF_Checkbox.Location = New System.Drawing.Point(8, 24)
        Me.PDF_Checkbox.Name = "PDF_Checkbox"
        Me.PDF_Checkbox.Size = New System.Drawing.Size(56, 16)
        Me.PDF_Checkbox.TabIndex = 0
        Me.PDF_Checkbox.Text = "PDF"
        '
        'SaveDefault_Button
        '
        Me.SaveDefault_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.SaveDefault_Button.Location = New System.Drawing.Point(8, 376)
        Me.SaveDefault_Button.Name = "SaveDefault_Button"
        Me.SaveDefault_Button.Size = New System.Drawing.Size(120, 24)
        Me.SaveDefault_Button.TabIndex = 9
        Me.SaveDefault_Button.Text = "Save as Default"
        '
        'LRF_Checkbox
        '
        Me.LRF_Checkbox.Checked = True
        Me.LRF_Checkbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LRF_Checkbox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LRF_Checkbox.Location = New System.Drawing.Point(120, 24)
        Me.LRF_Checkbox.Name = "LRF_Checkbox"
        Me.LRF_Checkbox.Size = New System.Drawing.Size(48, 16)
        Me.LRF_Checkbox.TabIndex = 10
        Me.LRF_Checkbox.Text = "LRF"
        '
        'UpdateLibrary
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(514, 408)
        Me.ControlBox = False
        Me.Controls.Add(Me.SaveDefault_Button)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Scan_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UpdateLibrary"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Update Library"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
