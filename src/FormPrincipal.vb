''' <summary>
''' Main window that launches the other tools: the import and generate picture boxes each create a
''' new FormImportarCurvas or FormInputsCurvas and pass this form to MostrarForm. PictureBox1 opens
''' Manual_es.chm from the application base directory with the shell "open" verb. limTormentas is a
''' public value that starts at 20.
''' </summary>
Public Class FormPrincipal
    Public limTormentas As Double = 20

    Private Sub PicBoxImportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicBoxImportar.Click
        Dim formimportar As New FormImportarCurvas
        formimportar.MostrarForm(Me)
    End Sub

    Private Sub PicBoxGenerar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicBoxGenerar.Click
        Dim formgenerar As New FormInputsCurvas
        formgenerar.MostrarForm(Me)
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Dim pr As New System.Diagnostics.Process
        Dim ruta As String = System.AppDomain.CurrentDomain.BaseDirectory & "Manual_es.chm"
        Dim psi As New System.Diagnostics.ProcessStartInfo(ruta)
        psi.Verb = "open"
        pr.StartInfo = psi
        pr.Start()
    End Sub
End Class
