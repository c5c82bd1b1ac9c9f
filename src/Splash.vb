Partial Public Class Splash

    Private Sub Splash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Hide the PleaseWait label and LoadingProgress ProgressBar
        Loading_ProgressBar.Visible = False
        PleaseWait_Label.Visible = False
    End Sub

    ''' <summary>
    ''' Progress goes to this form's own bar, because the inherited bar is hidden on Load.
    ''' </summary>
    Friend Overrides Sub UpdateProgress(ByVal Value As Integer)

        ' Set the Progres Bar Value
        If Value <= 100 Then
            SplashLoading_ProgressBar.Value = Value
        End If

    End Sub

End Class
