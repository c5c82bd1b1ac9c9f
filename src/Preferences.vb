' Lets the user view and edit the application's stored preferences through a tabbed dialog that
' reads from and writes to the shared Business.Configuration settings. The Load handler copies
' every setting into its control, and Save_Button_Click copies the controls back and then persists
' them with one Configuration.Save call. The handlers between them keep the list of ebook folders
' and enable or disable the proxy fields. They also validate the proxy and access-key text,
' recording problems in ErrorProvider1, and the save handler reads those errors back before
' writing anything.
Imports System.ComponentModel

Public Class Preferences
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent must run first, because the Load handler and every event handler below
    ''' use the controls it creates.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region " Form Events "

    Private Sub Preferences_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Add listbox items from configuration
        If Not Business.Configuration.EbookLocations Is Nothing Then
            ' Each stored folder path becomes one list item, so every item in the list is a
            ' String, which the save handler relies on when it copies them into a String array.
            For Each d As String In Business.Configuration.EbookLocations
                Me.EbookLocations_Listbox.Items.Add(d)
            Next
        End If

        'Set locale radiobutton from configuration
        Select Case Business.Configuration.Location
            ' Only one case can match. A stored value matching no case leaves the locale radios as
            ' the designer set them.
            Case Business.Configuration.eLocation.UK
                Me.UK_Radio.Checked = True
            Case Business.Configuration.eLocation.US
                Me.USA_Radio.Checked = True
            Case Business.Configuration.eLocation.FR
                Me.France_Radio.Checked = True
            Case Business.Configuration.eLocation.DE
                Me.Germany_Radio.Checked = True
            Case Business.Configuration.eLocation.CA
                Me.Canada_Radio.Checked = True
            Case Business.Configuration.eLocation.WD
                Me.Other_Radio.Checked = True
        End Select

        'Set appearance radiobutton from configuration
        Me.UseGridlines_Checkbox.Checked = Business.Configuration.UseGridlines
        Me.DisplaySplashScreen_Checkbox.Checked = Business.Configuration.DisplaySplash

        'Set Indicator radiobutton from configuration
        Select Case Business.Configuration.MissingInformationIndicator
            ' As with the locale, an unmatched indicator value checks none of these radios.
            Case Business.Configuration.eMissingInformationIndicator.NA
                Me.NA_Radio.Checked = True
            Case Business.Configuration.eMissingInformationIndicator.Hyphen
                Me.Hyphen_Radio.Checked = True
            Case Business.Configuration.eMissingInformationIndicator.Blank
                Me.LeaveBlank_Radio.Checked = True
        End Select

        'Set option checkboxes from configuration
        Me.RemoveISBNFromClipboard_Checkbox.Checked = Business.Configuration.RemoveISBNFromClipboard
        Me.SearchFilePathForSearchText_Checkbox.Checked = Business.Configuration.SearchFilePathForSearchText

        'Set internet preferences
        Me.UseProxy_Checkbox.Checked = Business.Configuration.UseProxy
        ' Both radios are set explicitly from the one flag, so exactly one of the two starts
        ' checked.
        Me.UseIEProxySettings_Radio.Checked = Business.Configuration.UseIEProxySettings
        Me.UseCustomProxySettings_Radio.Checked = Not Business.Configuration.UseIEProxySettings
        Me.Address_Textbox.Text = Business.Configuration.ProxyAddress
        ' The numeric port is shown as text here, and the save handler turns it back into a number
        ' with CInt.
        Me.Port_Textbox.Text = CStr(Business.Configuration.ProxyPort)
        Me.AccessKey_Textbox.Text = Business.Configuration.AccessKey

    End Sub

#End Region

#Region " LibraryLocations Control Events "

    Private Sub Add_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Add_Button.Click
        'Add Ebook location if it is not in the listbox
        If Me.FolderBrowser.ShowDialog(Me) = DialogResult.OK Then
            ' Contains compares strings by exact value, so picking an already listed folder adds
            ' nothing, but a path differing only in letter case is added as a new entry.
            If Me.EbookLocations_Listbox.Items.Contains(Me.FolderBrowser.SelectedPath) = False Then
                Me.EbookLocations_Listbox.Items.Add(Me.FolderBrowser.SelectedPath)
            End If
        End If
    End Sub

    Private Sub Remove_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Remove_Button.Click
        'Remove Ebook location if the user has selected something and clicks Yes
        If Not Me.EbookLocations_Listbox.SelectedItem Is Nothing Then
            ' Removal needs a Yes answer, and only the selected entry is removed. The folder is
            ' simply left out of the list written back on save.
            If MsgBox(String.Format("Really delete this location?{0}{0}Any Ebooks in this location will remain in the library, but future library updates will not query these locations.", ControlChars.CrLf), MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, "Confirm Delete") = MsgBoxResult.Yes Then
                Me.EbookLocations_Listbox.Items.Remove(Me.EbookLocations_Listbox.SelectedItem)
            End If
        End If
    End Sub

#End Region

#Region " Internet Control Events "

    ''' <summary>
    ''' The checkbox enables or disables the whole proxy group box as one unit, including both
    ''' radios and the address and port fields.
    ''' </summary>
    Private Sub UseProxy_Checkbox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UseProxy_Checkbox.CheckedChanged

        'Enable/disable proxy settings controls
        Me.ProxySettings_GroupBox.Enabled = Me.UseProxy_Checkbox.Checked

    End Sub

    Private Sub UseIEProxySettings_Radio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UseIEProxySettings_Radio.CheckedChanged

        'Enable/disable custom server address entrybox
        Me.Address_Label.Enabled = Not Me.UseIEProxySettings_Radio.Checked
        ' Custom address and port are only editable while the IE-settings radio is off.
        Me.Address_Textbox.Enabled = Not Me.UseIEProxySettings_Radio.Checked
        Me.Port_Label.Enabled = Not Me.UseIEProxySettings_Radio.Checked
        Me.Port_Textbox.Enabled = Not Me.UseIEProxySettings_Radio.Checked

    End Sub

    ''' <summary>
    ''' Setting e.Cancel keeps focus in the textbox until the text is valid. The error is attached
    ''' to the label, which is where Save_Button_Click looks for it.
    ''' </summary>
    Private Sub Address_Textbox_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Address_Textbox.Validating

        'Validate proxy address
        If Uri.CheckHostName(Me.Address_Textbox.Text) = UriHostNameType.Unknown And Me.UseCustomProxySettings_Radio.Checked Then
            Me.ErrorProvider1.SetError(Me.Address_Label, "Proxy address is invalid. Enter an IP address or DNS address.")
            e.Cancel = True
        End If

    End Sub

    Private Sub Address_Textbox_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Address_Textbox.Validated
        ' Clears the address error once validation passes, so the save check sees an empty string
        ' again.
        Me.ErrorProvider1.SetError(Me.Address_Label, "")
    End Sub

    Private Sub Port_Textbox_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Port_Textbox.Validating

        'Validate proxy port
        If Me.UseCustomProxySettings_Radio.Checked And Not (IsNumeric(Me.Port_Textbox.Text) AndAlso CLng(Me.Port_Textbox.Text) >= 0 AndAlso CLng(Me.Port_Textbox.Text) <= 65535) Then
            Me.ErrorProvider1.SetError(Me.Port_Label, "Port number is invalid. Enter a number between 0 and 65535.")
            e.Cancel = True
        End If

    End Sub

    Private Sub Port_Textbox_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Port_Textbox.Validated
        Me.ErrorProvider1.SetError(Me.Port_Label, "")
    End Sub

    ''' <summary>
    ''' Unlike the proxy fields, this check applies whatever proxy option is chosen. Both an empty
    ''' key and one of exactly 32 characters pass, so 31 characters are rejected.
    ''' </summary>
    Private Sub AccessKey_Textbox_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles AccessKey_Textbox.Validating

        'Validate Access Key
        If (Me.AccessKey_Textbox.TextLength = 0 Or Me.AccessKey_Textbox.TextLength = 32) = False Then
            Me.ErrorProvider1.SetError(Me.AccessKey_Label, "Access Key must be 32 characters long.")
            e.Cancel = True
        End If

    End Sub

    Private Sub AccessKey_Textbox_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles AccessKey_Textbox.Validated
        Me.ErrorProvider1.SetError(Me.AccessKey_Label, "")
    End Sub

    ''' <summary>
    ''' No setting is written until the validation check passes, and Configuration.Save runs only
    ''' after every property has been assigned.
    ''' </summary>
    Private Sub Save_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save_Button.Click

        'Don't close form if there are validation errors
        If Me.UseProxy_Checkbox.Checked And Me.UseCustomProxySettings_Radio.Checked And (Me.ErrorProvider1.GetError(Me.Address_Label) = String.Empty And Me.ErrorProvider1.GetError(Me.Port_Label) = String.Empty) = False Then
            Me.TabControl1.SelectedTab = Me.Internet_TabPage
            Exit Sub
        End If

        'Save ebook locations in configuration
        Dim Locations() As String
        ' With an empty list, Locations stays Nothing and the configuration receives Nothing, which the
        ' Load handler treats as having no locations.
        If EbookLocations_Listbox.Items.Count > 0 Then
            ' The array is sized to the item count, so three items give indices 0 to 2, and CopyTo
            ' fills it from index 0.
            ReDim Locations(Me.EbookLocations_Listbox.Items.Count - 1)
            Me.EbookLocations_Listbox.Items.CopyTo(Locations, 0)
        End If
        Business.Configuration.EbookLocations = Locations

        'Save locale info in configuration
        If Me.UK_Radio.Checked Then Business.Configuration.Location = Business.Configuration.eLocation.UK
        If Me.USA_Radio.Checked Then Business.Configuration.Location = Business.Configuration.eLocation.US
        If Me.France_Radio.Checked Then Business.Configuration.Location = Business.Configuration.eLocation.FR
        If Me.Germany_Radio.Checked Then Business.Configuration.Location = Business.Configuration.eLocation.DE
        If Me.Canada_Radio.Checked Then Business.Configuration.Location = Business.Configuration.eLocation.CA
        If Me.Other_Radio.Checked Then Business.Configuration.Location = Business.Configuration.eLocation.WD

        'Save appearance settings in configuration
        Business.Configuration.UseGridlines = Me.UseGridlines_Checkbox.Checked
        Business.Configuration.DisplaySplash = Me.DisplaySplashScreen_Checkbox.Checked

        'Save Indicator information in configuration
        If Me.NA_Radio.Checked Then Business.Configuration.MissingInformationIndicator = Business.Configuration.eMissingInformationIndicator.NA
        If Me.Hyphen_Radio.Checked Then Business.Configuration.MissingInformationIndicator = Business.Configuration.eMissingInformationIndicator.Hyphen
        If Me.LeaveBlank_Radio.Checked Then Business.Configuration.MissingInformationIndicator = Business.Configuration.eMissingInformationIndicator.Blank

        'Save Option settings in configuration
        Business.Configuration.RemoveISBNFromClipboard = Me.RemoveISBNFromClipboard_Checkbox.Checked
        Business.Configuration.SearchFilePathForSearchText = Me.SearchFilePathForSearchText_Checkbox.Checked

        'Save Internet settings in configuration
        Business.Configuration.UseProxy = Me.UseProxy_Checkbox.Checked
        ' Only the IE-settings radio is saved, and a false value means the custom address and port
        ' are in use.
        Business.Configuration.UseIEProxySettings = Me.UseIEProxySettings_Radio.Checked
        Business.Configuration.ProxyAddress = Me.Address_Textbox.Text
        ' CInt turns the port text back into an Integer for storage.
        Business.Configuration.ProxyPort = CInt(Me.Port_Textbox.Text)
        Business.Configuration.AccessKey = Me.AccessKey_Textbox.Text

        'Save the configuration
        Business.Configuration.Save()
    End Sub

#End Region

#Region " Help Control Events "

    Private Sub GetAccessKey_Link_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles GetAccessKey_Link.LinkClicked
        ' Opens the site's download page through Common.OpenWebPage, where the user can obtain the
        ' 32-character access key this dialog checks.
        Common.OpenWebPage("http://www.product-site.example/download.aspx")
    End Sub

#End Region


End Class
