''' <summary>
''' Base form for a chain of screens: MostrarForm puts this form where its parent was and hides the
''' parent, keeping it in Padre so the back button can show it again, while the menu button returns
''' to FormPrincipal. The two dialog helpers hand a chosen path back to subclasses. MostrarForm must
''' run before the back button is used, since Padre is only set there.
''' </summary>
Public Class FormGeneral
    Private Padre As Form
    Public Sub MostrarForm(ByVal FormPadre As Object)
        Padre = FormPadre
        Me.Location = Padre.Location
        MyClass.Padre.Opacity = 0
        MyClass.Show()
        Padre.Hide()
        MyClass.Opacity = 100
    End Sub
    ''' <summary>
    ''' Because FileName is cleared before the dialog opens, cancelling returns an empty string.
    ''' </summary>
    Friend Function ArchivoEntrada(ByVal filtro As String) As String
        Dim nombreArchivo As String

        Me.OpenFileDialogInputs.Filter = filtro
        Me.OpenFileDialogInputs.FileName = ""
        Me.OpenFileDialogInputs.ShowDialog()
        nombreArchivo = Me.OpenFileDialogInputs.FileName

        Return nombreArchivo
    End Function
    Friend Function ArchivoSalida(ByVal filtro As String, ByVal nombreProvisional As String) As String
        Dim nombre As String

        Me.SaveFileDialog1.Filter = filtro
        Me.SaveFileDialog1.FileName = nombreProvisional
        Dim dr As DialogResult = Me.SaveFileDialog1.ShowDialog
        If dr = DialogResult.OK Then
            nombre = Me.SaveFileDialog1.FileName
        Else
            ' Callers compare the result against this resource string to detect a cancelled save.
            nombre = My.Resources.DialogoSalvarCancelado
        End If
        Return nombre
    End Function
    Private Sub BtnAtras_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAtras.Click
        Me.Hide()
        Padre.Show()
        Padre.Opacity = 100
    End Sub
    Private Sub Form_OnClose() Handles MyClass.FormClosed
        FormPrincipal.Close()
    End Sub
    Friend Overridable Sub BtnVolverMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnVolverMenu.Click
        MyClass.Opacity = 0
        Me.Hide()
        FormPrincipal.Show()
        FormPrincipal.Opacity = 100
    End Sub

End Class
