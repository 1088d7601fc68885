Imports System.Windows.Forms
Imports ERN.FileTypes.ExcelReader
Imports ALRILIA.Mensajes
Public Class FormInputsCurvas
    Inherits FormGeneral
    Public FormEventos As New Eventos
    Public FormExcel As New FormFormatoExcelCurvas
    Dim formLuviaFinal As New FormLluvia
    Dim val As New Validaciones
    Private WithEvents cuenca As New Cuenca
    Dim ds As DataSet
    Dim xlReader As New ExcelReader
    Dim bInfoDiaria As Boolean = True
    Dim archivoRegistros, archivoCuenca As String

    ''' <summary>
    ''' Returns True when a file fails validation, the reverse of ProcesarInputs. The shapefile is
    ''' checked only if the spreadsheet passed.
    ''' </summary>
    Private Function validarInputs() As Boolean
        Dim bError As Boolean
        ' Valida el archivo de registros (en formato excel)
        bError = val.validarArchivo(archivoRegistros, My.Resources.ArRegistrosLluvia)
        'Valida el archivo que contiene la representacion de la cuenca (shape file)
        If Not bError Then bError = val.validarArchivo(archivoCuenca, My.Resources.ArCuencaContorno, Constantes.archivoShape)
        Return bError
    End Function

    Private Function ProcesarInputs() As Boolean
        Dim bError As Boolean
        bError = validarInputs()
        If Not bError Then
            Try
                'Establece la cuenca en el archivo de shape (poligono del contorno)
                If cuenca.SetShapeFile(archivoCuenca).Length > 0 Then
                    Throw New Exception("Archivo invalido")
                End If

                '' Cargar datos de las estaciones de los registros leidos en el archivo excel.
                '' Interpreta cada una de las pestañas de archivo de registros introducido.
                '' Hace corresponder cada una de las pestañas con las estaciones
                '' y extrae de las mismas los datos de las series de tiempo existentes
                ds = xlReader.CargaArchivo2003(archivoRegistros)
                ProgressBar1.Visible = True
                ProgressBar1.Minimum = 0
                ' The bar's range is one step per spreadsheet tab. The IncByOneInCurvas events
                ' raised during CargarDatosEstaciones advance it.
                ProgressBar1.Maximum = ds.Tables.Count
                ProgressBar1.Value = 0
                bError = cuenca.CargarDatosEstaciones(ds, bInfoDiaria)
                ProgressBar1.Value = 0

                ProgressBar1.Visible = False
                If Not bError Then
                    MsgBox("Se procesaron " & CStr(cuenca.EstacionesProcesadas()) & " estaciones")
                End If
            Catch ex As Exception
                MsgBox("Se presentó un problema con los archivos" & ex.Message, MsgBoxStyle.Critical)
                ProgressBar1.Value = 0
                ProgressBar1.Visible = False
                bError = True
            End Try
        End If
        Return Not bError
    End Function

    Public Sub incPB() Handles cuenca.IncByOneInCurvas
        Dim rango As Integer
        Me.ProgressBar1.Increment(1)
        rango = Me.ProgressBar1.Maximum - Me.ProgressBar1.Minimum
        ' This repaints only every rango steps. For 250 tabs, CInt(2.5) rounds to even, giving 2,
        ' so rango is 3. Under 50 tabs it is 1, so every step repaints.
        rango = CInt(rango / 100) + 1
        If Me.ProgressBar1.Value Mod rango = 0 Then
            ' Loading runs on the UI thread, so the bar only redraws when messages are pumped
            ' here.
            My.Application.DoEvents()
            Me.Refresh()
            My.Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Obtiene el archivo a abrir y lo asigna en la caja de texto del boton.
    ''' </summary>
    Private Sub AbrirArchivo(ByVal bt As Button)
        Dim filtro As String = ""
        Dim archivo As String
        ' With any other button, filtro stays empty.
        Select Case bt.Name
            Case btnRegistros.Name
                filtro = My.Resources.filtroArchivoExcel
            Case btnShpCuenca.Name
                filtro = My.Resources.filtroArchivoShape
        End Select

        archivo = ArchivoEntrada(filtro)
        Select Case bt.Name
            Case btnRegistros.Name
                txtRegistros.Text = archivo
            Case btnShpCuenca.Name
                txtShpCuenca.Text = archivo
        End Select
    End Sub

    Private Sub ButtonContinuar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnContinuar.Click
        archivoRegistros = txtRegistros.Text
        archivoCuenca = txtShpCuenca.Text
        ' The basin path is published and the events form opened only after both files loaded
        ' without error.
        If ProcesarInputs() Then
            varGlobales.rutaCuenca = archivoCuenca
            FormEventos.Inicializar(cuenca)
            FormEventos.MostrarForm(Me)
        End If

    End Sub

    Private Sub btnReg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRegistros.Click, btnShpCuenca.Click
        Dim bt As Button
        bt = sender
        AbrirArchivo(bt)
    End Sub

    Private Sub PBoxAyudaExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PBoxAyudaExcel.Click
        ' FormExcel is a single reused instance, so its image is reset before each showing.
        FormExcel.reiniciarImagenActual()
        FormExcel.ShowDialog()
    End Sub

    Private Sub FormInputs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BtnVolverMenu.Enabled = False
    End Sub
End Class
