''' <summary>
''' Lets the user decide how to resolve a clash between an existing book and a changed one, and the
''' caller reads Response after the form closes. Four buttons record a choice and close the form,
''' while the two open buttons pass their Tag string to Common.OpenBook and leave the form open for
''' inspection.
''' </summary>
Public Class DuplicateChoice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the four choice buttons set this, so closing the form any other way leaves the enum's
    ''' default value.
    ''' </summary>
    Private pResponse As eDuplicateResponse

    Public ReadOnly Property Response() As eDuplicateResponse
        Get
            Return pResponse
        End Get
    End Property

    Private Sub OpenExistingBook_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenExistingBook_Button.Click
        ' Nothing here fills the Tag; whoever shows the form must set it before this is clicked.
        Common.OpenBook(CStr(OpenExistingBook_Button.Tag), False)
    End Sub

    Private Sub OpenChangedBook_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenChangedBook_Button.Click
        Common.OpenBook(CStr(OpenChangedBook_Button.Tag), False)
    End Sub
    Private Sub RemoveExistingBook_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveExistingBook_Button.Click
        pResponse = eDuplicateResponse.RemoveExistingBook
        Me.Close()
    End Sub

    Private Sub RemoveChangedBook_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveChangedBook_Button.Click
        pResponse = eDuplicateResponse.RemoveChangedBook
        Me.Close()
    End Sub

    Private Sub GoBackAndRevise_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoBackAndRevise_Button.Click
        pResponse = eDuplicateResponse.ReviseChanges
        Me.Close()
    End Sub

    Private Sub GoBackAndClear_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoBackAndClear_Button.Click
        pResponse = eDuplicateResponse.ClearChanges
        Me.Close()
    End Sub
End Class
