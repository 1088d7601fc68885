' At application startup, adjusts the UI culture based on the current culture's language, then
' shows Dialog1 modally.
Namespace My
Partial Class MyApplication

    Private Sub MyApplication_Startup(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
        If Not My.Application.Culture.TwoLetterISOLanguageName.StartsWith("es") Then
            My.Application.ChangeUICulture("en-US")
        End If
        My.Application.ChangeUICulture("es")
        ' ShowDialog blocks startup until Dialog1 closes.
        Dialog1.ShowDialog()
    End Sub

End Class
End Namespace
