' Stand-in for the outside library ERN.MetadatosCAPRA: only the members the program calls.
Imports System.Windows.Forms

Namespace ERN.MetadatosCAPRA

    Public Class MetaDatosCAPRA
        Public Abstract As String
        Public CreationDate As String
        Public Organization As String
        Public IndividualName As String
        Public Phone As String
        Public Address As String
        Public City As String
        Public Country As String
        Public Email As String
        Public KeyWord As String
        Public AccessConstrains As String
        Public UseConstrains As String
        Public CharacterSet As String
        Public Url As String
        Public EastBound As Double
        Public WestBound As Double
        Public SouthBound As Double
        Public NorthBound As Double

        ''' <summary>
        ''' Una linea "campo: valor" por metadato.
        ''' </summary>
        Friend Function Texto() As String
            Dim sb As New System.Text.StringBuilder
            For Each f As Reflection.FieldInfo In GetType(MetaDatosCAPRA).GetFields()
                sb.AppendLine(f.Name & ": " & Convert.ToString(f.GetValue(Me), Globalization.CultureInfo.InvariantCulture).Replace(vbNewLine, vbNewLine & "  "))
            Next
            Return sb.ToString.TrimEnd()
        End Function

        ''' <summary>
        ''' Muestra los metadatos en una ventana de solo lectura; con modal espera a que se cierre.
        ''' </summary>
        Public Sub Display(ByVal modal As Boolean)
            Dim f As New Form With {.Text = "Metadatos", .Width = 520, .Height = 420, .StartPosition = FormStartPosition.CenterScreen}
            Dim ok As New Button With {.Text = "Aceptar", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
            f.Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .Text = Texto()})
            f.Controls.Add(ok)
            f.AcceptButton = ok
            AddHandler ok.Click, Sub() f.Close()
            If modal Then
                f.ShowDialog()
            Else
                f.Show()
            End If
        End Sub
    End Class

End Namespace
