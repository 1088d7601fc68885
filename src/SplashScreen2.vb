Partial Public NotInheritable Class SplashScreen2

    ''' <summary>
    ''' Keeps the form up at least 4000 ms. Version.Text is itself the format string, so the minor
    ''' number is padded to two digits: version 2.3 shows as 2.03.
    ''' </summary>
    Private Sub SplashScreen2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Establece el texto en tiempo de ejecución en función de la información del ensamblado
        'con el fin de que esto se actualice automáticamente con los cambios realizados en la información del ensamblado
        My.Application.MinimumSplashScreenDisplayTime = 4000
        ' Title
        If (My.Application.Info.Title <> "") Then
            ApplicationTitle.Text = My.Application.Info.Title

        Else
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If

        ' Copyright info
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor)
        Copyright.Text = My.Application.Info.ProductName & ControlChars.CrLf & _
                         My.Application.Info.CompanyName & ControlChars.CrLf & _
                         My.Application.Info.Copyright
    End Sub
End Class
