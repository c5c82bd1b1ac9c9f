Partial Class Preferences
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Save_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents EbookLocations_Listbox As System.Windows.Forms.ListBox
    Friend WithEvents FolderBrowser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Remove_Button As System.Windows.Forms.Button
    Friend WithEvents Add_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UseProxy_Checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents UseIEProxySettings_Radio As System.Windows.Forms.RadioButton
    Friend WithEvents UseCustomProxySettings_Radio As System.Windows.Forms.RadioButton
    Friend WithEvents Address_Textbox As System.Windows.Forms.TextBox
    Friend WithEvents Address_Label As System.Windows.Forms.Label
    Friend WithEvents Port_Label As System.Windows.Forms.Label
    Friend WithEvents Port_Textbox As System.Windows.Forms.TextBox
    Friend WithEvents ProxySettings_GroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents LeaveBlank_Radio As System.Windows.Forms.RadioButton
    Friend WithEvents Hyphen_Radio As System.Windows.Forms.RadioButton
    Friend WithEvents NA_Radio As System.Windows.Forms.RadioButton
    Friend WithEvents DisplaySplashScreen_Checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents UseGridlines_Checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents UK_Radio As System.Windows.Forms.RadioButton
    Friend WithEvents USA_Radio As System.Windows.Forms.RadioButton
    Friend WithEvents France_Radio As System.Windows.Forms.RadioButton
    Friend WithEvents Germany_Radio As System.Windows.Forms.RadioButton
    Friend WithEvents Canada_Radio As System.Windows.Forms.RadioButton
    Friend WithEvents Other_Radio As System.Windows.Forms.RadioButton
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents General_TabPage As System.Windows.Forms.TabPage
    Friend WithEvents LibraryLocations_TabPage As System.Windows.Forms.TabPage
    Friend WithEvents Internet_TabPage As System.Windows.Forms.TabPage
    Friend WithEvents AccessKey_Textbox As System.Windows.Forms.TextBox
    Friend WithEvents AccessKey_Label As System.Windows.Forms.Label
    Friend WithEvents SearchFilePathForSearchText_Checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents RemoveISBNFromClipboard_Checkbox As System.Windows.Forms.CheckBox
    Friend WithEvents GetAccessKey_Link As System.Windows.Forms.LinkLabel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.General_TabPage = New System.Windows.Forms.TabPage
        Me.RemoveISBNFromClipboard_Checkbox = New System.Windows.Forms.CheckBox
        Me.Other_Radio = New System.Windows.Forms.RadioButton
        Me.Canada_Radio = New System.Windows.Forms.RadioButton
        Me.Germany_Radio = New System.Windows.Forms.RadioButton
        Me.France_Radio = New System.Windows.Forms.RadioButton
        Me.USA_Radio = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.UK_Radio = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.LeaveBlank_Radio = New System.Windows.Forms.RadioButton
        Me.Hyphen_Radio = New System.Windows.Forms.RadioButton
        Me.NA_Radio = New System.Windows.Forms.RadioButton
        Me.DisplaySplashScreen_Checkbox = New System.Windows.Forms.CheckBox
        Me.UseGridlines_Checkbox = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SearchFilePathForSearchText_Checkbox = New System.Windows.Forms.CheckBox
        Me.LibraryLocations_TabPage = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Remove_Button = New System.Windows.Forms.Button
        Me.EbookLocations_Listbox = New System.Windows.Forms.ListBox
        Me.Add_Button = New System.Windows.Forms.Button
        Me.Internet_TabPage = New System.Windows.Forms.TabPage
        Me.GetAccessKey_Link = New System.Windows.Forms.LinkLabel
        Me.AccessKey_Textbox = New System.Windows.Forms.TextBox
        Me.AccessKey_Label = New System.Windows.Forms.Label
        Me.ProxySettings_GroupBox = New System.Windows.Forms.GroupBox
        Me.Port_Textbox = New System.Windows.Forms.TextBox
        Me.Address_Textbox = New System.Windows.Forms.TextBox
        Me.Port_Label = New System.Windows.Forms.Label
        Me.Address_Label = New System.Windows.Forms.Label
        Me.UseCustomProxySettings_Radio = New System.Windows.Forms.RadioButton
        Me.UseIEProxySettings_Radio = New System.Windows.Forms.RadioButton
        Me.UseProxy_Checkbox = New System.Windows.Forms.CheckBox
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Save_Button = New System.Windows.Forms.Button
        Me.FolderBrowser = New System.Windows.Forms.FolderBrowserDialog
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider
        Me.TabControl1.SuspendLayout()
        Me.General_TabPage.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.LibraryLocations_TabPage.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Internet_TabPage.SuspendLayout()
        Me.ProxySettings_GroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.General_TabPage)
        Me.TabControl1.Controls.Add(Me.LibraryLocations_TabPage)
        Me.TabControl1.Controls.Add(Me.Internet_TabPage)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(496, 320)
        Me.TabControl1.TabIndex = 1
        '
        'General_TabPage
        '
        Me.General_TabPage.Controls.Add(Me.RemoveISBNFromClipboard_Checkbox)
        Me.General_TabPage.Controls.Add(Me.Other_Radio)
        Me.General_TabPage.Controls.Add(Me.Canada_Radio)
        Me.General_TabPage.Controls.Add(Me.Germany_Radio)
        Me.General_TabPage.Controls.Add(Me.France_Radio)
        Me.General_TabPage.Controls.Add(Me.USA_Radio)
        Me.General_TabPage.Controls.Add(Me.Label2)
        Me.General_TabPage.Controls.Add(Me.UK_Radio)
        Me.General_TabPage.Controls.Add(Me.GroupBox3)
        Me.General_TabPage.Controls.Add(Me.SearchFilePathForSearchText_Checkbox)
        Me.General_TabPage.Location = New System.Drawing.Point(4, 23)
        Me.General_TabPage.Name = "General_TabPage"
        Me.General_TabPage.Size = New System.Drawing.Size(488, 293)
        Me.General_TabPage.TabIndex = 0
        Me.General_TabPage.Text = "General"
        '
        'RemoveISBNFromClipboard_Checkbox
        '
        Me.RemoveISBNFromClipboard_Checkbox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RemoveISBNFromClipboard_Checkbox.Location = New System.Drawing.Point(16, 240)
        Me.RemoveISBNFromClipboard_Checkbox.Name = "RemoveISBNFromClipboard_Checkbox"
        Me.RemoveISBNFromClipboard_Checkbox.Size = New System.Drawing.Size(288, 16)
        Me.RemoveISBNFromClipboard_Checkbox.TabIndex = 18
        Me.RemoveISBNFromClipboard_Checkbox.Text = "Remove ISBN from clipboard after successful capture"
        '
        'Other_Radio
        '
        Me.Other_Radio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Other_Radio.Location = New System.Drawing.Point(168, 24)
        Me.Other_Radio.Name = "Other_Radio"
        Me.Other_Radio.Size = New System.Drawing.Size(48, 24)
        Me.Other_Radio.TabIndex = 17
        Me.Other_Radio.Text = "Other"
        '
        'Canada_Radio
        '
        Me.Canada_Radio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Canada_Radio.Location = New System.Drawing.Point(408, 24)
        Me.Canada_Radio.Name = "Canada_Radio"
        Me.Canada_Radio.Size = New System.Drawing.Size(64, 24)
        Me.Canada_Radio.TabIndex = 16
        Me.Canada_Radio.Text = "Canada"
        Me.Canada_Radio.Visible = False
        '
        'Germany_Radio
        '
        Me.Germany_Radio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Germany_Radio.Location = New System.Drawing.Point(320, 24)
        Me.Germany_Radio.Name = "Germany_Radio"
        Me.Germany_Radio.Size = New System.Drawing.Size(64, 24)
        Me.Germany_Radio.TabIndex = 15
        Me.Germany_Radio.Text = "Germany"
        Me.Germany_Radio.Visible = False
        '
        'France_Radio
        '
        Me.France_Radio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.France_Radio.Location = New System.Drawing.Point(248, 24)
        Me.France_Radio.Name = "France_Radio"
        Me.France_Radio.Size = New System.Drawing.Size(56, 24)
        Me.France_Radio.TabIndex = 14
        Me.France_Radio.Text = "France"
        Me.France_Radio.Visible = False
        '
        'USA_Radio
        '
        Me.USA_Radio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.USA_Radio.Location = New System.Drawing.Point(96, 24)
        Me.USA_Radio.Name = "USA_Radio"
        Me.USA_Radio.Size = New System.Drawing.Size(48, 24)
        Me.USA_Radio.TabIndex = 13
        Me.USA_Radio.Text = "USA"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(16, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 16)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Location"
        '
        'UK_Radio
        '
        Me.UK_Radio.Checked = True
        Me.UK_Radio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.UK_Radio.Location = New System.Drawing.Point(32, 24)
        Me.UK_Radio.Name = "UK_Radio"
        Me.UK_Radio.Size = New System.Drawing.Size(40, 24)
        Me.UK_Radio.TabIndex = 11
        Me.UK_Radio.TabStop = True
        Me.UK_Radio.Text = "UK"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.LeaveBlank_Radio)
        Me.GroupBox3.Controls.Add(Me.Hyphen_Radio)
        Me.GroupBox3.Controls.Add(Me.NA_Radio)
        Me.GroupBox3.Controls.Add(Me.DisplaySplashScreen_Checkbox)
        Me.GroupBox3.Controls.Add(Me.UseGridlines_Checkbox)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(16, 56)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(456, 176)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Appearance"
        '
        'LeaveBlank_Radio
        '
        Me.LeaveBlank_Radio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.LeaveBlank_Radio.Location = New System.Drawing.Point(32, 118)
        Me.LeaveBlank_Radio.Name = "LeaveBlank_Radio"
        Me.LeaveBlank_Radio.TabIndex = 5
        Me.LeaveBlank_Radio.Text = "Leave Blank"
        '
        'Hyphen_Radio
        '
        Me.Hyphen_Radio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Hyphen_Radio.Location = New System.Drawing.Point(32, 99)
        Me.Hyphen_Radio.Name = "Hyphen_Radio"
        Me.Hyphen_Radio.TabIndex = 4
        Me.Hyphen_Radio.Text = "Hyphen (-)"
        '
        'NA_Radio
        '
        Me.NA_Radio.Checked = True
        Me.NA_Radio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.NA_Radio.Location = New System.Drawing.Point(32, 80)
        Me.NA_Radio.Name = "NA_Radio"
        Me.NA_Radio.TabIndex = 3
        Me.NA_Radio.TabStop = True
        Me.NA_Radio.Text = "N/A"
        '
        'DisplaySplashScreen_Checkbox
        '
        Me.DisplaySplashScreen_Checkbox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.DisplaySplashScreen_Checkbox.Location = New System.Drawing.Point(8, 24)
        Me.DisplaySplashScreen_Checkbox.Name = "DisplaySplashScreen_Checkbox"
        Me.DisplaySplashScreen_Checkbox.Size = New System.Drawing.Size(184, 16)
        Me.DisplaySplashScreen_Checkbox.TabIndex = 2
        Me.DisplaySplashScreen_Checkbox.Text = "Display splash screen at startup"
        '
        'UseGridlines_Checkbox
        '
        Me.UseGridlines_Checkbox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.UseGridlines_Checkbox.Location = New System.Drawing.Point(8, 152)
        Me.UseGridlines_Checkbox.Name = "UseGridlines_Checkbox"
        Me.UseGridlines_Checkbox.Size = New System.Drawing.Size(176, 16)
        Me.UseGridlines_Checkbox.TabIndex = 1
        Me.UseGridlines_Checkbox.Text = "Use Gridlines in library listview"
        Me.UseGridlines_Checkbox.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(8, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(267, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Indicate missing information in Library listview using:"
        '
        'SearchFilePathForSearchText_Checkbox
        '
        Me.SearchFilePathForSearchText_Checkbox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.SearchFilePathForSearchText_Checkbox.Location = New System.Drawing.Point(16, 264)
        Me.SearchFilePathForSearchText_Checkbox.Name = "SearchFilePathForSearchText_Checkbox"
        Me.SearchFilePathForSearchText_Checkbox.Size = New System.Drawing.Size(328, 16)
        Me.SearchFilePathForSearchText_Checkbox.TabIndex = 10
        Me.SearchFilePathForSearchText_Checkbox.Text = "Search file path for search text if E-book title is not present"
        '
        'LibraryLocations_TabPage
        '
        Me.LibraryLocations_TabPage.Controls.Add(Me.GroupBox1)
        Me.LibraryLocations_TabPage.Location = New System.Drawing.Point(4, 23)
        Me.LibraryLocations_TabPage.Name = "LibraryLocations_TabPage"
        Me.LibraryLocations_TabPage.Size = New System.Drawing.Size(488, 293)
        Me.LibraryLocations_TabPage.TabIndex = 1
        Me.LibraryLocations_TabPage.Text = "Library Locations"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Remove_Button)
        Me.GroupBox1.Controls.Add(Me.EbookLocations_Listbox)
        Me.GroupBox1.Controls.Add(Me.Add_Button)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(456, 256)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "E-Book Locations"
        '
        'Remove_Button
        '
        Me.Remove_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Remove_Button.Location = New System.Drawing.Point(80, 224)
        Me.Remove_Button.Name = "Remove_Button"
        Me.Remove_Button.Size = New System.Drawing.Size(64, 24)
        Me.Remove_Button.TabIndex = 2
        Me.Remove_Button.Text = "Remove"
        '
        'EbookLocations_Listbox
        '
        Me.EbookLocations_Listbox.ItemHeight = 14
        Me.EbookLocations_Listbox.Location = New System.Drawing.Point(8, 16)
        Me.EbookLocations_Listbox.Name = "EbookLocations_Listbox"
        Me.EbookLocations_Listbox.Size = New System.Drawing.Size(440, 200)
        Me.EbookLocations_Listbox.TabIndex = 1
        '
        'Add_Button
        '
        Me.Add_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Add_Button.Location = New System.Drawing.Point(8, 224)
        Me.Add_Button.Name = "Add_Button"
        Me.Add_Button.Size = New System.Drawing.Size(64, 24)
        Me.Add_Button.TabIndex = 1
        Me.Add_Button.Text = "Add.."
        '
        'Internet_TabPage
        '
        Me.Internet_TabPage.Controls.Add(Me.GetAccessKey_Link)
        Me.Internet_TabPage.Controls.Add(Me.AccessKey_Textbox)
        Me.Internet_TabPage.Controls.Add(Me.AccessKey_Label)
        Me.Internet_TabPage.Controls.Add(Me.ProxySettings_GroupBox)
        Me.Internet_TabPage.Controls.Add(Me.UseProxy_Checkbox)
        Me.Internet_TabPage.Location = New System.Drawing.Point(4, 23)
        Me.Internet_TabPage.Name = "Internet_TabPage"
        Me.Internet_TabPage.Size = New System.Drawing.Size(488, 293)
        Me.Internet_TabPage.TabIndex = 2
        Me.Internet_TabPage.Text = "Internet"
        '
        'GetAccessKey_Link
        '
        Me.GetAccessKey_Link.AutoSize = True
        Me.GetAccessKey_Link.Location = New System.Drawing.Point(16, 240)
        Me.GetAccessKey_Link.Name = "GetAccessKey_Link"
        Me.GetAccessKey_Link.Size = New System.Drawing.Size(101, 16)
        Me.GetAccessKey_Link.TabIndex = 3
        Me.GetAccessKey_Link.TabStop = True
        Me.GetAccessKey_Link.Text = "Get an Access Key"
        '
        'AccessKey_Textbox
        '
        Me.AccessKey_Textbox.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.AccessKey_Textbox.Location = New System.Drawing.Point(16, 216)
        Me.AccessKey_Textbox.MaxLength = 32
        Me.AccessKey_Textbox.Name = "AccessKey_Textbox"
        Me.AccessKey_Textbox.Size = New System.Drawing.Size(272, 20)
        Me.AccessKey_Textbox.TabIndex = 2
        Me.AccessKey_Textbox.Text = ""
        '
        'AccessKey_Label
        '
        Me.AccessKey_Label.AutoSize = True
        Me.AccessKey_Label.Location = New System.Drawing.Point(16, 200)
        Me.AccessKey_Label.Name = "AccessKey_Label"
        Me.AccessKey_Label.Size = New System.Drawing.Size(301, 16)
        Me.AccessKey_Label.TabIndex = 1
        Me.AccessKey_Label.Text = "Access Key (Required to access the online book database)"
        '
        'ProxySettings_GroupBox
        '
        Me.ProxySettings_GroupBox.Controls.Add(Me.Port_Textbox)
        Me.ProxySettings_GroupBox.Controls.Add(Me.Address_Textbox)
        Me.ProxySettings_GroupBox.Controls.Add(Me.Port_Label)
        Me.ProxySettings_GroupBox.Controls.Add(Me.Address_Label)
        Me.ProxySettings_GroupBox.Controls.Add(Me.UseCustomProxySettings_Radio)
        Me.ProxySettings_GroupBox.Controls.Add(Me.UseIEProxySettings_Radio)
        Me.ProxySettings_GroupBox.Enabled = False
        Me.ProxySettings_GroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ProxySettings_GroupBox.Location = New System.Drawing.Point(16, 40)
        Me.ProxySettings_GroupBox.Name = "ProxySettings_GroupBox"
        Me.ProxySettings_GroupBox.Size = New System.Drawing.Size(456, 144)
        Me.ProxySettings_GroupBox.TabIndex = 0
        Me.ProxySettings_GroupBox.TabStop = False
        Me.ProxySettings_GroupBox.Text = "Proxy Settings"
        '
        'Port_Textbox
        '
        Me.Port_Textbox.Enabled = False
        Me.Port_Textbox.Location = New System.Drawing.Point(216, 104)
        Me.Port_Textbox.MaxLength = 5
        Me.Port_Textbox.Name = "Port_Textbox"
        Me.Port_Textbox.Size = New System.Drawing.Size(56, 20)
        Me.Port_Textbox.TabIndex = 5
        Me.Port_Textbox.Text = ""
        '
        'Address_Textbox
        '
        Me.Address_Textbox.Enabled = False
        Me.Address_Textbox.Location = New System.Drawing.Point(48, 104)
        Me.Address_Textbox.Name = "Address_Textbox"
        Me.Address_Textbox.Size = New System.Drawing.Size(152, 20)
        Me.Address_Textbox.TabIndex = 2
        Me.Address_Textbox.Text = ""
        '
        'Port_Label
        '
        Me.Port_Label.AutoSize = True
        Me.Port_Label.Enabled = False
        Me.Port_Label.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Port_Label.Location = New System.Drawing.Point(216, 88)
        Me.Port_Label.Name = "Port_Label"
        Me.Port_Label.Size = New System.Drawing.Size(25, 16)
        Me.Port_Label.TabIndex = 4
        Me.Port_Label.Text = "Port"
        '
        'Address_Label
        '
        Me.Address_Label.AutoSize = True
        Me.Address_Label.Enabled = False
        Me.Address_Label.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Address_Label.Location = New System.Drawing.Point(48, 88)
        Me.Address_Label.Name = "Address_Label"
        Me.Address_Label.Size = New System.Drawing.Size(46, 16)
        Me.Address_Label.TabIndex = 3
        Me.Address_Label.Text = "Address"
        '
        'UseCustomProxySettings_Radio
        '
        Me.UseCustomProxySettings_Radio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.UseCustomProxySettings_Radio.Location = New System.Drawing.Point(16, 56)
        Me.UseCustomProxySettings_Radio.Name = "UseCustomProxySettings_Radio"
        Me.UseCustomProxySettings_Radio.Size = New System.Drawing.Size(216, 24)
        Me.UseCustomProxySettings_Radio.TabIndex = 1
        Me.UseCustomProxySettings_Radio.Text = "Use custom proxy settings"
        '
        'UseIEProxySettings_Radio
        '
        Me.UseIEProxySettings_Radio.Checked = True
        Me.UseIEProxySettings_Radio.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.UseIEProxySettings_Radio.Location = New System.Drawing.Point(16, 24)
        Me.UseIEProxySettings_Radio.Name = "UseIEProxySettings_Radio"
        Me.UseIEProxySettings_Radio.Size = New System.Drawing.Size(216, 24)
        Me.UseIEProxySettings_Radio.TabIndex = 0
        Me.UseIEProxySettings_Radio.TabStop = True
        Me.UseIEProxySettings_Radio.Text = "Use Internet Explorer proxy settings."
        '
        'UseProxy_Checkbox
        '
        Me.UseProxy_Checkbox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.UseProxy_Checkbox.Location = New System.Drawing.Point(16, 8)
        Me.UseProxy_Checkbox.Name = "UseProxy_Checkbox"
        Me.UseProxy_Checkbox.TabIndex = 0
        Me.UseProxy_Checkbox.Text = "Use Proxy"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(424, 344)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 24)
        Me.Cancel_Button.TabIndex = 0
        Me.Cancel_Button.Text = "Cancel"
        '
        'Save_Button
        '
        Me.Save_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Save_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Save_Button.Location = New System.Drawing.Point(336, 344)
        Me.Save_Button.Name = "Save_Button"
        Me.Save_Button.Size = New System.Drawing.Size(80, 24)
        Me.Save_Button.TabIndex = 6
        Me.Save_Button.Text = "Save"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Preferences
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(512, 376)
        Me.ControlBox = False
        Me.Controls.Add(Me.Save_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Preferences"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Preferences"
        Me.TabControl1.ResumeLayout(False)
        Me.General_TabPage.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.LibraryLocations_TabPage.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.Internet_TabPage.ResumeLayout(False)
        Me.ProxySettings_GroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
