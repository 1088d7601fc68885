Imports Microsoft.Office.Interop
Public Class FormFormatoExcelCurvas
    Private Sub PBoxNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBoxNext.Click
        cambiarImagen(1)
    End Sub

    Private Sub PBoxAnterior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PBoxAnterior.Click
        cambiarImagen(-1)
    End Sub
    ''' <summary>
    ''' Paths are built from the executable's folder, not the working directory.
    ''' </summary>
    Private principalPath As String = Application.StartupPath
    Private Sub PicBoxDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicBoxDownload.Click
        AbrirExcelEjemplo(principalPath + "\CurvasEjemploInput.xls")
    End Sub

    Private Sub PicBoxOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicBoxOk.Click
        Close()
    End Sub
    Private imagenActual As Integer
    Private imagenBackGround As Image
    ''' <summary>
    ''' Slides are numbered 1 to 13 and wrap around: 14 goes to 1 and 0 goes to 13. A missing slide
    ''' file makes Image.FromFile throw.
    ''' </summary>
    Private Sub cambiarImagen(ByVal imagen As Integer)
        imagenActual += imagen
        ' The slide shown so far is released before the next one is loaded.
        If imagenBackGround IsNot Nothing Then imagenBackGround.Dispose()
        If imagenActual = 14 Then
            imagenActual = 1
            imagenBackGround = Image.FromFile(IO.Path.Combine(principalPath, "FormatoArchivo", "Diapositiva1.jpg"))
        ElseIf imagenActual = 0 Then
            imagenActual = 13
            imagenBackGround = Image.FromFile(IO.Path.Combine(principalPath, "FormatoArchivo", "Diapositiva13.jpg"))
        Else
            imagenBackGround = Image.FromFile(IO.Path.Combine(principalPath, "FormatoArchivo", "Diapositiva" & imagenActual & ".jpg"))
        End If
        PanelFormato.BackgroundImage = imagenBackGround
    End Sub
    ''' <summary>
    ''' With slide 1 marked as current, Next loads slide 2 and Back wraps to slide 13.
    ''' </summary>
    Public Sub reiniciarImagenActual()
        imagenActual = 0
        cambiarImagen(1)
    End Sub
    Public Sub AbrirExcelEjemplo(ByVal FileName As String)

        ' Verificar si el archivo existe.
        If System.IO.File.Exists(FileName) Then

            ' Esto inicia una instancia de Excel y lo hace visible.
            Dim app As New Excel.Application()


            ' Abrir el archivo.
            'NOTA: Es posible que desee comprobar si el archivo ya está abierto
            'si existe la posibilidad de llamar varias veces a este método.
            app.Workbooks.Open(FileName)


            ' Excel is not closed here and stays open for the user.
            app.Visible = True
        Else
            MessageBox.Show("El archivo '" & FileName & "' no existe.")
        End If
    End Sub
End Class
