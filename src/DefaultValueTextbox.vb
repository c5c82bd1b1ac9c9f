' A text box that shows a gray placeholder, DefaultText, while it is empty and unfocused, and
' records in pDefaultShown whether the placeholder is what it holds. Setting Text, creating the
' handle and losing focus all re-check for emptiness, and gaining focus clears a shown
' placeholder. While the placeholder is shown, Text returns the placeholder string, so callers
' test DefaultShown to tell it from real input.
Imports System.Windows.Forms
Imports System.Drawing

Public Class DefaultValueTextbox
    Inherits TextBox

    ''' <summary>
    ''' An empty placeholder turns the feature off: both checks then leave the box black and
    ''' unmarked.
    ''' </summary>
    Private pDefaultText As String = String.Empty
    Private pDefaultShown As Boolean = False

#Region " Properties "
    Public ReadOnly Property DefaultShown() As Boolean
        Get
            Return pDefaultShown
        End Get
    End Property

    Public Property DefaultText() As String
        Get
            Return pDefaultText
        End Get
        Set(ByVal Value As String)
            pDefaultText = Value
        End Set
    End Property


    Public Overloads Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal Value As String)
            MyBase.Text = Value
            ' The value is compared untrimmed here, unlike in SetDefaultTextCheck. Example: with
            ' DefaultText "Title", setting "" while unfocused shows gray "Title", but setting "  "
            ' keeps the spaces until focus is lost.
            If Me.Focused = False And Value = String.Empty And DefaultText <> String.Empty Then
                ForeColor = Color.Gray
                ' Writes through MyBase so the assignment does not re-enter this setter.
                MyBase.Text = Me.DefaultText
                pDefaultShown = True
            Else
                ForeColor = Color.Black
                pDefaultShown = False
            End If
        End Set
    End Property
#End Region

#Region " Methods "
    Private Sub DefaultValueTextbox_HandleCreated( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) _
        Handles Me.HandleCreated
        SetDefaultTextCheck()
    End Sub


    Private Sub DefaultValueTextbox_GotFocus( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) _
        Handles Me.GotFocus

        ' Clears the placeholder so typing does not append to it. What the box holds from here on
        ' is the user's.
        If pDefaultShown Then
            MyBase.Text = String.Empty
            pDefaultShown = False
        End If
    End Sub

    Private Sub DefaultValueTextbox_LostFocus( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) _
        Handles Me.LostFocus
        SetDefaultTextCheck()
    End Sub

    Private Sub SetDefaultTextCheck()
        ' Both sides are trimmed, so a whitespace-only entry is replaced by the placeholder, and a
        ' whitespace-only DefaultText never shows.
        If Me.Text.Trim = String.Empty And Me.DefaultText.Trim <> String.Empty Then
            MyBase.Text = Me.DefaultText
            ForeColor = Color.Gray
            pDefaultShown = True
        Else
            ForeColor = Color.Black
            pDefaultShown = False
        End If
    End Sub

    Private Sub DefaultValueTextbox_KeyPress( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles MyBase.KeyPress
        ' Any typed key turns the text black, since the color otherwise changes only in the two
        ' placeholder checks.
        ForeColor = Color.Black
    End Sub
#End Region

End Class
