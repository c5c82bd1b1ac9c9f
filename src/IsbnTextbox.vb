' A text box limited to ISBN input. Keystrokes are filtered to digits, backspace and X. Every
' paste, whether from the menu, Ctrl+V or Paste, is caught in WndProc. There the clipboard text is
' parsed by a Business.ISBN object, and the box's contents are replaced by the first ISBN it
' extracts. Cut is swallowed. Each text change is checked by the same object, and the result is
' stored in ISBNValid and raised through IsbnChecked.
Imports System.Drawing

Public Class IsbnTextbox
    Inherits TextBox

#Region " Construction "
    Const WM_PASTE As Integer = &H302
    Const WM_CUT As Integer = &H300
    ''' <summary>
    ''' A single checker serves both the Parse on paste and the Check on each text change, so
    ''' ExtractedISBNs reflects the latest Parse.
    ''' </summary>
    Private pISBNChecker As New Business.ISBN
    Private pISBNValid As Boolean = False

    Public Event IsbnChecked(ByVal Value As Boolean)

    ''' <summary>
    ''' A value set here lasts only until the next text change recomputes it.
    ''' </summary>
    Public Property ISBNValid() As Boolean
        Get
            Return pISBNValid
        End Get
        Set(ByVal Value As Boolean)
            pISBNValid = Value
        End Set
    End Property
#End Region

#Region " Methods "
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Dim ClipboardData As System.Windows.Forms.IDataObject = Nothing
        Try
            ' The clipboard is read before the message is known. A failure leaves ClipboardData as
            ' Nothing, so a paste then does nothing.
            ClipboardData = Clipboard.GetDataObject()
        Catch ex As Exception
            'cancel paste if exception (i.e. cf empty)
        End Try

        Dim sPasted As String
        With m
            Select Case .Msg
                ' The base WndProc is never called for a paste, so raw clipboard text never
                ' reaches the box. When Parse finds no ISBN, the paste is dropped.
                Case WM_PASTE
                    If Not ClipboardData Is Nothing Then
                        If ClipboardData.GetDataPresent(DataFormats.Text, True) = True Then
                            sPasted = CType(ClipboardData.GetData(DataFormats.Text, True), String)
                            If pISBNChecker.Parse(sPasted) = True Then
                                If pISBNChecker.ExtractedISBNs.Length >= 1 Then
                                    ' Selecting everything first makes the paste replace the whole
                                    ' contents. Example: if Parse extracts two ISBNs, the box ends
                                    ' up holding only the first, and TextChanged re-checks it.
                                    Me.SelectAll()
                                    Me.SelectedText = pISBNChecker.ExtractedISBNs(0).ISBN
                                    If Business.Configuration.RemoveISBNFromClipboard Then
                                        Clipboard.SetDataObject(String.Empty)
                                    End If
                                End If
                            End If
                        End If
                    End If
                Case WM_CUT
                    ' Returning without the base call makes cut do nothing, so the text stays in
                    ' the box.
                    Return
                Case Else
                    MyBase.WndProc(m)
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Sends WM_PASTE to this control, as the Windows edit control's Paste does, so that every
    ''' paste goes through the ISBN filter in WndProc.
    ''' </summary>
    Public Shadows Sub Paste()
        ' The message goes straight to WndProc rather than through the message queue.
        Dim PasteMessage As Message = Message.Create(Me.Handle, WM_PASTE, IntPtr.Zero, IntPtr.Zero)
        WndProc(PasteMessage)
    End Sub

    Private Sub IsbnTextbox_KeyDown( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles MyBase.KeyDown
        ' In VB, = binds tighter than And, so this reads as Control And (KeyCode = C).
        If e.Control And e.KeyCode = Keys.C Then
            MyBase.Copy()
        End If
        ' Paste sends WM_PASTE, so the keyboard shortcut also goes through the ISBN filter above.
        ' Handled keeps the base control from pasting the clipboard text unfiltered as well.
        If e.Control And e.KeyCode = Keys.V Then
            Me.Paste()
            e.Handled = True
        End If
    End Sub

    Private Sub IsbnTextbox_KeyPress( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles Me.KeyPress
        ' Handled discards the character, so only digits, backspace and uppercase X reach the box.
        ' Control characters such as Ctrl+V's are dropped here too.
        If Char.IsDigit(e.KeyChar) = False _
            And e.KeyChar <> ControlChars.Back _
            And e.KeyChar <> "X" Then
            e.Handled = True
        End If
        ' A lowercase x is first discarded above and then inserted as "X" while the text is
        ' shorter than 13. At exactly 13 characters, Handled is reset and the lowercase x goes in
        ' as typed.
        If e.KeyChar = "x" And MyBase.TextLength < 13 Then
            MyBase.SelectedText = "X"
        ElseIf e.KeyChar = "x" And MyBase.TextLength = 13 Then
            e.Handled = False
        End If
    End Sub

    Private Sub IsbnTextbox_TextChanged( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) _
        Handles Me.TextChanged
        ' Resetting first means that if Check throws, the event reports False.
        pISBNValid = False
        Try
            pISBNValid = pISBNChecker.Check(Me.Text)
            RaiseEvent IsbnChecked(pISBNValid)
        Catch ex As Exception
            RaiseEvent IsbnChecked(pISBNValid)
            'just don't barf - just means ISBN is invalid
        End Try

    End Sub

#End Region

End Class
