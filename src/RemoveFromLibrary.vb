' Asks the user to confirm removing the selected books and choose how they are removed. The caller
' sets BookCount before the form loads, and Load uses it to word the question. Clicking Okay
' records the chosen option, which the caller then reads from RemovalType.
Partial Public Class RemoveFromLibrary

#Region " Declarations "

    Private pBookCount As Integer
    ''' <summary>
    ''' Stays FromLibrary unless Okay is clicked with the other radio button selected.
    ''' </summary>
    Private pRemovalType As RemovalTypeEnum = RemovalTypeEnum.FromLibrary

#End Region

#Region " Properties "

    Friend Property BookCount() As Integer
        Get
            Return pBookCount
        End Get
        Set(ByVal Value As Integer)
            pBookCount = Value
        End Set
    End Property

    Friend ReadOnly Property RemovalType() As RemovalTypeEnum
        Get
            Return pRemovalType
        End Get
    End Property

#End Region

#Region " Form Load "

    Private Sub RemoveFromLibrary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the appropriate text on the Title label
        If pBookCount = 1 Then
            Title_Label.Text = "Are you sure you want to remove the selected book?"
        Else
            ' For example, a BookCount of 3 reads "remove the 3 selected books?". A count of 0
            ' also takes this branch.
            Title_Label.Text = String.Format("Are you sure you want to remove the {0} selected books?", pBookCount)
        End If
    End Sub

#End Region

#Region " Okay Button "

    Private Sub Okay_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Okay_Button.Click
        ' On Okay find out which radiobutton is selected and 
        ' set RemovalType accordingly
        Select Case RemoveFromLibrary_Radio.Checked
            Case True
                pRemovalType = RemovalTypeEnum.FromLibrary
            ' Whenever RemoveFromLibrary_Radio is unchecked, the books are removed from disk as
            ' well.
            Case False
                pRemovalType = RemovalTypeEnum.FromLibraryAndDisk
        End Select
    End Sub

#End Region

End Class
