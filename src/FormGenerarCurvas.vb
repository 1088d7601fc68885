' Lets the user pick return periods in a checked list. On Continue it asks for an output file, has
' the Cuenca compute curves and functions, writes one entry per checked period into that file,
' optionally saves a grid map beside it, and opens FormLluvia with both paths. Inicializar must
' run first, because it supplies the Cuenca and resets the state. The flag estado makes only the
' first complete run compute; later Continue clicks only rewrite the file from the existing
' results. Progress comes from the Cuenca's IncByOneGenCurvas event.
Imports ERN.HazardGrid
Public Class FormGenerarCurvas
    Inherits ALRILIA.FormGeneral
    Public FormLluvia As FormLluvia = New FormLluvia
    Private WithEvents cuenca As Cuenca
    Private archivoResultado As String = ""
    Private archivoMap As String = ""
    ''' <summary>
    ''' Becomes True after the first finished calculation; from then on Continue goes through
    ''' GyContinuar instead of recomputing.
    ''' </summary>
    Private estado As Boolean
    Public Overloads Sub Inicializar(ByVal FormPadre As Object, ByVal cuencaP As Cuenca)
        cuenca = cuencaP
        ' The list is filled from TR only when it is empty, so periods the user added or removed
        ' survive a return to this form.
        If clistTR.Items.Count <= 0 Then
            For i As Integer = 0 To TR.Length - 1
                clistTR.Items.Add(TR(i) & " años")
            Next
        End If
        Me.Label1.Text = "Guardar mapa de precipitación promedio multianual para el tipo de evento seleccionado"
        estado = False
        ProgressBar1.Value = 0
        ProgressBar1.Visible = False
        MyBase.MostrarForm(FormPadre)
    End Sub

    Private Sub ProcesarInputs()
        '...Configuración del progress bar
        ProgressBar1.Minimum = 0
        ' One step is taken below before the calculation; the rest of the range is advanced by
        ' incPB.
        ProgressBar1.Maximum = cuenca.fechasAnalisis.Count + 1
        ProgressBar1.Value = 0
        ProgressBar1.Visible = True

        archivoResultado = MyBase.ArchivoSalida(My.Resources.filtroResultadoCurvas, "Curvas_" & System.IO.Path.GetFileNameWithoutExtension(rutaCuenca))
        ' The grid path is the result path with _Malla.grd in place of its extension, e.g.
        ' C:\out\Curvas_A.txt gives C:\out\Curvas_A_Malla.grd.
        archivoMap = System.IO.Path.GetDirectoryName(archivoResultado) & System.IO.Path.DirectorySeparatorChar & System.IO.Path.GetFileNameWithoutExtension(archivoResultado) & "_Malla.grd"

        If archivoResultado <> My.Resources.DialogoSalvarCancelado Then
            cuenca.guardaMapa = ckBxMapa.Checked

            ' Buttons stay disabled during the run because incPB calls DoEvents, which would
            ' otherwise let clicks start another run or leave the form.
            Me.HabilitarInha(False)
            Cursor = Cursors.WaitCursor
            ProgressBar1.Increment(1)
            Me.Refresh()
            cuenca.CalculaCurvasCuenca()

            cuenca.CalculaFunciones()

            EscribirArchivoSalida(archivoResultado)
            If cuenca.guardaMapa Then
                cuenca.saveMapa(archivoMap)
            Else
                ' An empty map path is what SiguienteForm passes on when no grid was saved.
                archivoMap = ""
            End If
            ProgressBar1.Value = 0
            ProgressBar1.Visible = False
            Me.HabilitarInha(True)
            Cursor = Cursors.Default
            Beep()
            Beep()
            MsgBox("El proceso ejecutado en el programa IT-Lluvia ha finalizado ", MsgBoxStyle.SystemModal, "Atención!")
            If Not estado Then
                estado = True
                SiguienteForm(archivoResultado, archivoMap)
            End If
        End If
    End Sub

    Public Sub HabilitarInha(ByVal p1 As Boolean)
        BtnContinuar.Enabled = p1
        BtnAtras.Enabled = p1
        BtnVolverMenu.Enabled = p1
        BtnAddTR.Enabled = p1
        BtnDeleteTR.Enabled = p1
    End Sub

    Public Sub incPB() Handles cuenca.IncByOneGenCurvas
        ProgressBar1.Increment(1)
        ' Repaints roughly once per hundredth of the range: with Maximum 250 and Minimum 0, 2.5
        ' rounds to 2 under CInt, so parte is 3 and the form repaints on every third value.
        Dim parte As Integer = CInt((ProgressBar1.Maximum - ProgressBar1.Minimum) / 100) + 1
        If ProgressBar1.Value Mod parte = 0 Then
            Me.Refresh()
            My.Application.DoEvents()
        End If

    End Sub

    Private Sub GyContinuar()
        ' Writes the existing results for the currently checked periods; archivoMap keeps whatever
        ' the first run left in it.
        archivoResultado = MyBase.ArchivoSalida(My.Resources.filtroResultadoCurvas, "Curvas_" & System.IO.Path.GetFileNameWithoutExtension(rutaCuenca))
        If archivoResultado <> My.Resources.DialogoSalvarCancelado Then
            EscribirArchivoSalida(archivoResultado)
        End If
        SiguienteForm(archivoResultado, archivoMap)

    End Sub

    Private Sub EscribirArchivoSalida(ByVal archivo As String)
        Dim cadena As String
        Dim Cad_TR As String
        For i As Integer = 0 To clistTR.CheckedItems.Count - 1
            cadena = Me.clistTR.CheckedItems(i).ToString()
            ' The period is the text before the first space, e.g. "25 años" gives 25, which
            ' selects that period's coefficient and curve; salvaTXT receives the same file for
            ' every period.
            Cad_TR = Mid(cadena, 1, cadena.IndexOf(" "))
            salvaTXT(archivo, cuenca.getDuracion(), CDbl(Cad_TR), cuenca.getCV_TR(CDbl(Cad_TR)), cuenca.curvaTR(CDbl(Cad_TR)))
        Next
    End Sub
    Private Sub SiguienteForm(ByVal archivoSalida As String, ByVal archivoGrp As String)
        If rutaCuenca = "" Then
            MsgBox("Error!  no se encuentra la ruta del shape de la cuenca.", MsgBoxStyle.Critical)
            Return
        End If
        FormLluvia.Inicializar(Me, archivoSalida, rutaCuenca, archivoGrp)
    End Sub

    Private Sub BtnGenerarCurvas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnContinuar.Click
        Try
            If estado Then
                GyContinuar()
                Return
            End If
            ProcesarInputs()
        Catch ex As Exception
            ' A curves file that cannot be written is reported, and the buttons come back.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Me.HabilitarInha(True)
            Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub BtnAddTR_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddTR.Click
        AñadirTR()
    End Sub
    Private Sub BtnDeleteTR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDeleteTR.Click
        BorrarTR()
    End Sub
    Private Sub FormGenerarCurvas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ToolTip1.SetToolTip(clistTR, My.Resources.ToolTipPeriodos)
    End Sub
    Private Sub chequearMapa(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click, Me.Click
        ckBxMapa.Checked = Not ckBxMapa.Checked
    End Sub

    Private Sub BorrarTR()
        If Me.clistTR.SelectedItem IsNot Nothing Then
            Me.clistTR.Items.Remove(Me.clistTR.SelectedItem)
        End If
    End Sub

    Private Sub AñadirTR()
        Dim TR As String = InputBox(My.Resources.ResourceManager.GetString("ingTR"), My.Resources.ResourceManager.GetString("agrTR"), "10", -1, -1)

        If Integer.TryParse(TR, Nothing) Then
            If CInt(TR) > 1 Then
                Dim itemElegido As String
                Dim valor As Integer = CInt(TR)
                ' Accepts only values whose integer form reads back identically, so input such as
                ' 007 or +5 is ignored, and skips duplicates; the loop keeps ascending order, e.g.
                ' adding 20 to 2, 5, 10, 25 inserts it before 25.
                If valor.ToString.Equals(TR) And Not clistTR.Items.Contains(TR & " años") Then
                    For j As Integer = 0 To clistTR.Items.Count - 1
                        itemElegido = Me.clistTR.Items(j).ToString()
                        If CInt(Mid(itemElegido, 1, itemElegido.IndexOf(" "))) > CInt(TR) Then
                            clistTR.Items.Insert(j, TR & " años")
                            Return
                        End If
                    Next
                    clistTR.Items.Add(TR & " años")
                End If
            End If
        End If


    End Sub


End Class
