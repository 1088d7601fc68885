' Builds a rain hazard file in DORVOLIO format from a rainfall curve file and a basin polygon
' shapefile, writing a set of generated storm scenarios for each curve. setFileInputs has to run
' first, usually through Inicializar. It loads the basin extent into hdr, creates the preview
' drawing GPic and can read an optional grid into Malla. A click on the generate button asks for
' the output path, then procesarInputs parses the text boxes into the count and resolution fields.
' After that, generarDorvolio loops over curves and storms, streaming each scenario to the file
' and drawing it in the picture box. Changing a cell-size box recalculates the matching cell count
' box from the basin extent.
Imports ERN.FileTypes
Imports ERN.MetadatosCAPRA
Imports ERN.HazardGrid
Imports ERN.RandomFunctions
Imports Crisis.Graph2
Imports Crisis.Geometry

Public Class FormLluvia

    Private numTor As Integer           'numero de tormentas totales a generar
    Private numSim As Integer           'numero de simulaciones a generar
    Private deltaX As Integer           'resolucion en X
    Private deltaY As Integer           'resolucion en Y

    Private ResX As Integer             ' numero de la resolución en x
    Private ResY As Integer             ' numero de la resolución en y

    ''' <summary>
    ''' Input paths are set by setFileInputs; archivoDORVOLIO is replaced by the save dialog on
    ''' every click of the generate button.
    ''' </summary>
    Private archivoCurvas As String = ""
    Private archivoCuenca As String = ""
    Private archivoMalla As String = ""
    Private archivoDORVOLIO As String = ""

    ''' <summary>
    ''' Filled by loadShp only when the shapefile holds polygons; its extent feeds the metadata
    ''' bounds and the cell-count calculation.
    ''' </summary>
    Private hdr As GridHeader           'header del SHP
    Private WithEvents tormenta As New GeneraTormenta 'para generar los escenarios de tormenta
    ''' <summary>
    ''' Stays Nothing when no grid path is given, and is passed to calculaCentros unchanged.
    ''' </summary>
    Public Malla As ModGRN
    ''' <summary>
    ''' Checked before every storm; when False, both loops stop and the file is closed with the
    ''' scenarios already written.
    ''' </summary>
    Private ejecutar As Boolean = True
    Private GPic As GraficaERN          'grafica para dibujar que rayos pasan por el shape
    ''' <summary>
    ''' Inicializador de la amenaza para usar en coporacion de tormentas
    ''' </summary>
    ''' <param name="FormPadre">Formulario principal con el que se inicia</param>
    ''' <param name="curvasP">Archivo de curvas v2</param>
    ''' <param name="cuencaP">shape de la cuenca</param>
    Public Sub Inicializar(ByVal FormPadre As Object, ByVal curvasP As String, ByVal cuencaP As String, ByVal mallaP As String)
        setFileInputs(curvasP, cuencaP, mallaP)
        MostrarForm(FormPadre)
        ' Both flags stay off until generarDorvolio switches them on for a run.
        ejecutar = False
        tormenta.estado = False
    End Sub

    Public Sub setFileInputs(ByVal curvas As String, ByVal cuenca As String, ByVal mallaP As String)
        archivoCuenca = cuenca
        archivoCurvas = curvas
        archivoMalla = mallaP

        ' archivoCuenca must already be assigned, because loadShp triggers the resolution handler,
        ' which exits while archivoCuenca is empty.
        loadShp(archivoCuenca)
        ' Reset so that a grid from an earlier call is not kept when this call passes no grid
        ' path.
        Malla = Nothing
        If archivoMalla <> "" Then
            Malla = New ModGRN(Enumeraciones.TipoVariable.Shapefile)
            Malla.ReadGRNFromFile(archivoMalla)
        End If
    End Sub

    Private Function procesarInputs() As Boolean
        ' Esta funcion verifica que los imputs sean coherentes
        Try
            ' Empty or non-numeric text throws and is reported; text that parses as a decimal is
            ' rounded rather than rejected.
            numTor = CInt(txtNoDeTormentas.Text)
            numSim = CInt(txtNoDeSimulaciones.Text)
            deltaX = CInt(txtDx.Text)
            deltaY = CInt(txtDy.Text)
            ResX = CInt(TxtNx.Text)
            ResY = CInt(TxtNy.Text)
        Catch ex As Exception
            MsgBox("Los Valores ingresados no son enteros", MsgBoxStyle.Critical)
            Return False
        End Try

        Try
            ' Only the upper limit on storms is enforced here.
            If (numTor > FormPrincipal.limTormentas) Then
                Throw New Exception("El máximo número de tormentas a simular es " & FormPrincipal.limTormentas)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Genera el archivo de tormentas
    ''' </summary>
    Private Sub generarDorvolio()
        Dim ReaderPADF As New PADF
        Dim curvas As CurvasPADF = ReaderPADF.leePADF(archivoCurvas)
        Dim cuencaShp As New ERN.FileTypes.Shape
        Dim color1 As ColorStructure

        ejecutar = True
        cuencaShp.OpenRead(archivoCuenca)
        color1 = ColorStructure.DefaultStructure(255)

        ' calcula los metadatos del shape 

        Dim nR As Integer
        nR = curvas.getCount
        Dim metadata As MetaDatosCAPRA
        metadata = baseMetadatos(nR)
        metadata.Display(True)


        Me.Cursor = Cursors.WaitCursor

        Dim fileDorvolio As New DORVOLIONormal(TipoAmenaza.Lluvia, 1, 2, TipoDistribucion.Ninguna, Enumeraciones.TipoVariable.Shapefile, metadata)

        ' The file stays open through both loops and is closed on the normal path, the interrupted
        ' path and the progress-bar error path.
        fileDorvolio.OpenWrite(archivoDORVOLIO)

        ' progress bar
        Try
            ' If building the bar limits throws, for example when the product overflows Integer,
            ' the file is closed and the cursor restored before leaving.
            ProgressBar1.Visible = True
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = nR * numTor * (ResX * ResY + numSim + ResX * ResY)
            ' The bar counts one step per storm, so 3 curves with 10 storms each give a maximum of
            ' 30.
            ProgressBar1.Maximum = numTor * nR
        Catch ex As Exception
            MsgBox("Por favor disminuya la resolución", MsgBoxStyle.Critical)
            fileDorvolio.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        Me.Refresh()
        tormenta.estado = True
        'se crean las tormentas
        For i = 0 To nR - 1
            'la curva principal
            tormenta.curva = curvas.getCurva(i)
            ' Storm centres are placed once per curve, using the exceedance probability 1/TR; a
            ' curve with TR 100 passes 0.01.
            tormenta.calculaCentros(numTor, cuencaShp, 1 / curvas.getCurva(i).valorTR, Malla)
            'para cada tormenta de cada curva
            For j = 0 To numTor - 1
                ' actualiza barra de progreso
                lblBar.Text = My.Resources.procesando & " " & i * numTor + j & " de " & nR * numTor
                'Ejecuta
                If ejecutar Then
                    Dim t1 As DateTime = DateTime.Now
                    Dim tormenta1 As EscenarioNormal
                    ' The scenario name combines duration, return period and storm index; duration
                    ' 60, TR 100 and j 3 give Lluvia_Duracion60_TR100_Tormenta3.
                    tormenta1 = tormenta.generaTormenta(cuencaShp, ResX, ResY, tormenta.curva.valorCV, numSim, "Lluvia_Duracion" & curvas.getCurva(i).duracion & "_TR" & curvas.getCurva(i).valorTR & "_Tormenta" & j, j)
                    ' A Nothing result adds no scenario and does not advance the bar, so the bar
                    ' can finish short of its maximum.
                    If Not IsNothing(tormenta1) Then
                        PesoAvance()
                        fileDorvolio.AddScenario(tormenta1)
                        GPic.ClearBM()
                        ' Only grid (1,1) of the scenario is drawn, with the basin outline on top,
                        ' and the bitmap is then copied to the picture box.
                        GPic.DibujaGRN(tormenta1.mvarGrids(1, 1), color1, 0)
                        GPic.DibujaShape(cuencaShp, Pens.Black)
                        PictureBox1.Refresh()
                        GPic.DibujaAPictureBox(PictureBox1)
                    End If
                Else
                    MsgBox(My.Resources.ejecucionInterrumpida, MsgBoxStyle.Exclamation, My.Resources.cancelado)
                    Exit For
                End If
            Next
            ' si interrumpe deja de crear curvas
            If Not ejecutar Then Exit For
        Next
        fileDorvolio.Close()

        Me.Cursor = Cursors.Default
        ProgressBar1.Value = 0
        lblBar.Text = ""
        ProgressBar1.Visible = False
        Beep()
        ' The completion message appears only when no interruption happened; an interrupted run
        ' ends with just the beep.
        If ejecutar Then MsgBox(My.Resources.dorvolioTerminado, MsgBoxStyle.SystemModal, My.Resources.terminado)

    End Sub

    Public Function baseMetadatos(ByVal nTR As Integer) As MetaDatosCAPRA
        Dim md As New MetaDatosCAPRA
        ' The abstract takes the storm and simulation counts from the text boxes as typed, not
        ' from the parsed fields.
        md.Abstract = My.Resources.padf & ": " & archivoCurvas & vbNewLine _
            & My.Resources.shape & ": " & archivoCuenca & vbNewLine _
            & vbNewLine _
            & My.Resources.TRtext & ": " & nTR & vbNewLine _
            & My.Resources.tormentasTR & ": " & txtNoDeTormentas.Text & vbNewLine _
            & My.Resources.simulaciones & ": " & txtNoDeSimulaciones.Text & vbNewLine _
            & vbNewLine _
            & My.Resources.generador & ": " & My.Application.Info.ProductName _
            & My.Resources.version & ": " & My.Application.Info.Version.ToString()

        md.CreationDate = Date.Now.ToString
        md.Organization = "IXLEDOR"

        ' The bounds come from hdr, so they are the extent of the basin shapefile, not of the
        ' generated grids.
        md.EastBound = hdr.Xhi
        md.WestBound = hdr.Xlo
        md.SouthBound = hdr.Ylo
        md.NorthBound = hdr.Yhi

        md.IndividualName = "IXLEDOR Flood Team"
        md.Organization = "IXLEDOR Consultores S.A.S."
        md.Phone = "+57(1)5550100"
        md.Address = "Calle 1 # 2 - 3 Of. 100"
        md.City = "Bogotá"
        md.Country = "Colombia"
        md.Email = "contacto@ixledor.example"
        md.KeyWord = "DORVOLIO file"
        md.AccessConstrains = "None"
        md.UseConstrains = "Please, quote the information source"
        md.CharacterSet = "-"
        md.Url = "http://www.hazard-platform.example/"
        Return md
    End Function

    Private Sub loadShp(ByVal archivo As String)
        Dim cuencaShp As New Shape
        cuencaShp.OpenRead(archivo)
        Dim limites As BoundingBox = cuencaShp.Bounds()
        ' limites keeps the true extent for the header, while limites2 is stretched to the picture
        ' box proportions and is used only for drawing.
        Dim limites2 As BoundingBox = limites.AjustaZoom(PictureBox1.Width, PictureBox1.Height)

        ' 5 = poligono
        If cuencaShp.ShapeType = 5 Then
            ' ¿lee el header del shape?
            hdr = New GridHeader
            ' A header with one cell covering the basin extent; the resolution handler reads its
            ' width and height in metres.
            hdr.FillGridHeader(1, 1, limites.Xmin, limites.Xmax, limites.Ymin, limites.Ymax, 0, 0)
            txtDx.Text = "1"
            txtDy.Text = "1"
            ' Setting the text to an unchanged value raises no TextChanged, so the handler is also
            ' called directly to be sure TxtNx and TxtNy are recalculated.
            txtResolucionTextChanged(txtDx, Nothing)
            txtResolucionTextChanged(txtDy, Nothing)
            GPic = New GraficaERN(limites2, PictureBox1.Width, PictureBox1.Height, Color.Transparent, PictureBox1.Font)

            GPic.DibujaShape(cuencaShp, Pens.Black)

        Else
            ' Any other shape type leaves hdr and GPic as they were.
            MsgBox(My.Resources.shpNoSoportado)
        End If
    End Sub

    ''' <summary>
    ''' Divides every cell by the grid mean, so the mean becomes 1; cells of 2 and 4 (mean 3) become
    ''' about 0.667 and 1.333.
    ''' </summary>
    Private Sub CorrectGridBaseLine()
        Dim conteo As Double = 0
        For i = 1 To Malla.Nx
            For j = 1 To Malla.Ny
                conteo += Malla.GetZ(i, j)
            Next
        Next

        Dim nX As Double = Malla.Nx
        Dim nY As Double = Malla.Ny

        conteo /= (nX * nY)

        ' Starting the extremes at 1 makes the stored maximum at least 1 and the stored minimum at
        ' most 1.
        Dim max As Double = 1
        Dim min As Double = 1
        'anomalizacion de la baseline con malla
        For i = 1 To Malla.Nx
            For j = 1 To Malla.Ny
                Malla.SetZValue(i, j, Malla.GetZ(i, j) / conteo)
                If Malla.GetZ(i, j) > max Then
                    max = Malla.GetZ(i, j)
                End If
                If Malla.GetZ(i, j) < min Then
                    min = Malla.GetZ(i, j)
                End If

            Next
        Next

        Malla.SetZhi(max)
        Malla.SetZlo(min)
    End Sub

    Private Sub PesoAvance()
        ' The guard keeps Value within Maximum; DoEvents lets the form repaint and handle input
        ' during the long generation loop.
        If ProgressBar1.Value < ProgressBar1.Maximum Then
            ProgressBar1.Value += 1
            My.Application.DoEvents()
        End If
    End Sub

    Private Sub BtnGenerarDorvolio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGenerarDORVOLIO.Click
        archivoDORVOLIO = ArchivoSalida(My.Resources.filtroDorvolio, "DORVOLIO_" & IO.Path.GetFileNameWithoutExtension(archivoCurvas))
        ' ArchivoSalida returns this resource value when the dialog is cancelled, and nothing is
        ' generated.
        If archivoDORVOLIO = My.Resources.DialogoSalvarCancelado Then
            Return
        End If
        If procesarInputs() Then
            ' Any error raised during generation is shown, and the progress bar is then reset here
            ' as well.
            Try
                generarDorvolio()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
            ProgressBar1.Value = 0
            ProgressBar1.Visible = False
        End If
    End Sub

    Private Sub txtResolucionTextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtDy.TextChanged, txtDx.TextChanged
        Dim caja As MaskedTextBox = DirectCast(sender, MaskedTextBox)

        ' The handler does nothing until a basin is loaded, because hdr has no extent before that.
        If archivoCuenca = "" Then Exit Sub
        If caja.Text = "" Then Exit Sub

        Dim value As Integer

        ' Val reads the leading number; text that is zero, negative or not a number is treated as
        ' a cell size of 1.
        If Val(caja.Text) > 0 Then
            value = Val(caja.Text)
        End If
        If value <= 0 Then
            value = 1
        End If

        Select Case caja.Name
            Case txtDx.Name
                ' Columns are width divided by cell size, rounded, plus one, with at least 2; a
                ' width of 1000 m and cells of 30 give 33 + 1 = 34.
                Dim Ncolumnas As Double = CInt(hdr.AnchoEnMetros / value) + 1
                If Ncolumnas < 2 Then
                    Ncolumnas = 2
                End If
                TxtNx.Text = Ncolumnas
            Case txtDy.Name
                Dim Nfilas As Double = CInt(hdr.AltoEnMetros / value) + 1
                If Nfilas < 2 Then
                    Nfilas = 2
                End If
                TxtNy.Text = Nfilas
        End Select

    End Sub
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        If GPic IsNot Nothing Then
            If GPic.BM IsNot Nothing Then
                ' Only the clipped region of the cached bitmap is copied; nothing is painted until
                ' loadShp has created GPic.
                e.Graphics.DrawImage(GPic.BM, e.ClipRectangle, e.ClipRectangle, GraphicsUnit.Pixel)
            End If
        End If
    End Sub

    Private Sub FormLluvia_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Tooltip texts come from the resources, and the count tooltips combine two resource lines
        ' each.
        ToolTip1.SetToolTip(txtDx, My.Resources.ToolTipTamCel)
        ToolTip1.SetToolTip(txtDy, My.Resources.ToolTipTamCel)
        ToolTip1.SetToolTip(TooltipRes, My.Resources.ToolTipResolucion)
        ToolTip1.SetToolTip(txtNoDeSimulaciones, My.Resources.ToolTipNumSim & vbNewLine & My.Resources.ToolTipNumSim2)
        ToolTip1.SetToolTip(txtNoDeTormentas, My.Resources.ToolTipNumTor & vbNewLine & My.Resources.ToolTipNumTor2)
    End Sub
End Class
