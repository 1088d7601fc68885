' Lets the user pick a curves file, a basin shapefile and an optional grid file, then checks them
' and hands the paths to FormLluvia on Next. All three browse buttons share one click handler,
' which sends each pick through AbrirArchivo into its text box. The path fields are only filled
' from the text boxes when validarInputs runs.
Imports System.Windows.Forms


Public Class FormImportarCurvas
    Inherits ALRILIA.FormGeneral
    'archivo de las curvas
    Dim archivoCurvas As String = ""
    'archivo de la cuenca (SHP)
    Dim archivoCuenca As String = ""

    ''' <summary>
    ''' Grid file path. Unlike the other two, it is never checked for being empty and is never
    ''' validated before it is passed on.
    ''' </summary>
    Dim archivoMalla As String = ""

 
    Dim val As New Validaciones

    ''' <summary>
    ''' Inicializar formulario
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub AbrirArchivo(ByVal bt As Button)
        Dim filtro As String = ""
        Dim rutaArchivo As String

        ' Cases match on Name strings. If a button is renamed without updating these cases, the
        ' filter stays empty and no text box gets the path.
        Select Case bt.Name
            Case BtnArchivoEntrada.Name
                filtro = My.Resources.filtroResultadoCurvas

            Case BtnShape.Name
                filtro = My.Resources.filtroArchivoShape

            Case BtnMallaCentros.Name
                filtro = My.Resources.filtroMalla
        End Select

        rutaArchivo = ArchivoEntrada(filtro)

        Select Case bt.Name
            Case BtnArchivoEntrada.Name
                TxtEntrada.Text = rutaArchivo
            Case BtnShape.Name
                TxtShape.Text = rutaArchivo
            Case BtnMallaCentros.Name
                Me.TextBoxMallaCentros.Text = rutaArchivo
        End Select
    End Sub
    Private Sub ImportarCurvas()


        ' validarInputs also copies the text boxes into the three path fields, so it must run
        ' before those fields go to FormLluvia.
        If validarInputs() Then
            Dim FormLluvia As New FormLluvia
            FormLluvia.Inicializar(Me, Me.archivoCurvas, archivoCuenca, archivoMalla)

        Else : MsgBox("Error en los archivos de entrada", MsgBoxStyle.Critical)
        End If

    End Sub
    Private Function validarInputs() As Boolean
        archivoCurvas = Me.TxtEntrada.Text
        archivoCuenca = Me.TxtShape.Text
        archivoMalla = Me.TextBoxMallaCentros.Text

        If archivoCurvas = "" Or archivoCuenca = "" Then
            Return False
        Else
            ' VB's Or does not short-circuit, so both files are always validated. The inputs pass
            ' only when neither validarArchivo call returns True.
            Return Not (val.validarArchivo(archivoCurvas, My.Resources.ArCurvas) = True Or val.validarArchivo(archivoCuenca, My.Resources.ArCuenca, Constantes.archivoShape) = True)


        End If

    End Function

    Private Sub BtnImportarCurvas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSiguiente.Click
        ImportarCurvas()
    End Sub

    ''' <summary>
    ''' Only Button clicks are wired to this handler, so the cast of sender to Button holds.
    ''' </summary>
    Private Sub BtnArchivoEntrada_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnShape.Click, BtnArchivoEntrada.Click, BtnMallaCentros.Click
        Dim bt As Button = CType(sender, Button)
        AbrirArchivo(bt)
    End Sub

    Private Sub FormImportar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ToolTip1.SetToolTip(TxtEntrada, My.Resources.ToolTipDat + vbCrLf + My.Resources.ToolTipDat2)
        Me.ToolTip1.SetToolTip(TxtShape, My.Resources.ToolTipShape)
        ToolTip1.SetToolTip(TextBoxMallaCentros, My.Resources.ToolTipGrid)
        BtnVolverMenu.Enabled = False

    End Sub
 
End Class
