''' <summary>
''' A dialog for entering an ISBN. The text box's IsbnChecked event shows the valid-picture and
''' enables the OK button together. Clicking OK, or pressing Enter on a valid entry, raises SendISBN
''' carrying the text box's current text.
''' </summary>
Public Class ISBNTool

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Event SendISBN(ByVal ISBN As String)
    Private Sub ISBNTool_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Location = New Point(50, 100)
        ISBN_ISBNTextBox.Text = String.Empty
    End Sub
    Private Sub ISBN_ISBNTextBox_IsbnChecked(ByVal Value As Boolean) Handles ISBN_ISBNTextBox.IsbnChecked
        ISBNValid_Picturebox.Visible = Value
        Okay_Button.Enabled = Value
    End Sub
    Private Sub ISBN_ISBNTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ISBN_ISBNTextBox.KeyPress
        ' Enter submits only while the text box reports a valid ISBN, which matches the OK
        ' button's enabled state.
        If e.KeyChar = Chr(Keys.Enter) And ISBN_ISBNTextBox.ISBNValid Then
            Okay_Button_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub Okay_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Okay_Button.Click
        RaiseEvent SendISBN(ISBN_ISBNTextBox.Text)
    End Sub
End Class
