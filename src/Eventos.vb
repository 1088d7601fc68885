''' <summary>
''' Collects the search criteria (a duration, average and maximum precipitation values, and a
''' station count) and runs an event search on the Cuenca passed to Inicializar, which must be
''' called before Continue is clicked. Continue parses the inputs into fields, then ProcesarInputs
''' calls BuscarEventos while incPB advances the progress bar on each IncByOne event. Any zero among
''' the selected years counts as no events; otherwise the FormGenerarCurvas instance is initialised
''' with this form and the Cuenca.
''' </summary>
Public Class Eventos
    Inherits ALRILIA.FormGeneral

    ''' <summary>
    ''' Created once with this form, so every successful search reinitialises the same FormGenCurv
    ''' instance.
    ''' </summary>
    Public FormGenCurv As New FormGenerarCurvas

    Private duracion As Integer
    Private Pprom As Double
    Private Pmax As Double
    Private numEst As Integer
    Private WithEvents Cuenca As Cuenca
    Private CuencaPadre As Cuenca

    Public Sub Inicializar(ByVal cuencaP As Cuenca)

        Me.Cuenca = cuencaP
        ' Kept so that Eventos_Activated can restore Cuenca whenever the form is reactivated.
        CuencaPadre = Me.Cuenca

        ' The list is filled once it has items. With fewer than two processed stations it stays
        ' empty, nothing is selected and numEst is 0.
        If Me.cboxEst.Items.Count <= 0 Then

            For i As Integer = 2 To Me.Cuenca.EstacionesProcesadas()
                Me.cboxEst.Items.Add(i)
            Next
            If Me.cboxEst.Items.Count > 0 Then Me.cboxEst.SelectedIndex = 0

        End If

    End Sub

    Private Function ProcesarInputs()

        ProgressBar1.Value = 0
        ProgressBar1.Minimum = 0
        ' The bar's scale is the number of record dates, and each IncByOne adds one step.
        ProgressBar1.Maximum = Cuenca.fechasRegistros.Count
        ProgressBar1.Visible = True
        LblProgreso.Visible = False
        Refresh()

        ' incPB pumps messages, so Continue stays disabled until the search ends.
        BtnContinuar.Enabled = False
        Cuenca.BuscarEventos(duracion, numEst, Pmax, Pprom)
        BtnContinuar.Enabled = True

        ' No years at all (the warning in BuscarEventos) count as a year with no events, since
        ' AniosEventosSeleccionados throws on them.
        Dim AniosSelecc As Integer() = New Integer() {0}
        If Cuenca.fechasAnalisis.Count > 0 Then AniosSelecc = Cuenca.AniosEventosSeleccionados()

        Dim esVacio As Boolean = False

        ' A single zero year is enough to treat the whole result as empty.
        For i As Integer = 0 To AniosSelecc.Length - 1
            If AniosSelecc(i) = 0 Then
                esVacio = True
                Exit For
            End If
        Next

        ProgressBar1.Visible = False
        If esVacio Then
            MsgBox(My.Resources.Resources.ResourceManager.GetString("NoEventos") + vbNewLine + CStr(Cuenca.EstacionesProcesadas()) + My.Resources.Resources.ResourceManager.GetString("EstProc"))
            Return False
        Else
            MsgBox(CStr(Cuenca.CountEventos()) + " " + My.Resources.Resources.ResourceManager.GetString("EvtSel") + " ( " + CStr(AniosSelecc.Length) + " " + My.Resources.Resources.ResourceManager.GetString("AnyRegs") + " )")
            Return True
        End If

    End Function

    Public Sub incPB() Handles Cuenca.IncByOne
        ProgressBar1.Increment(1)
        ' The screen is redrawn about every hundredth of the range: 1000 dates give 1000/100 + 1 =
        ' 11, so it redraws every 11th step. The +1 keeps the divisor at least 1 when there are
        ' fewer than 50 dates, where the quotient rounds to 0.
        Dim mVal As Integer = CInt((ProgressBar1.Maximum - ProgressBar1.Minimum) / 100) + 1
        If ProgressBar1.Value Mod mVal = 0 Then
            Me.Refresh()
            My.Application.DoEvents()
        End If
    End Sub

    Private Sub ButtonContinuar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnContinuar.Click
        ' The masks allow only two or three digits. An empty field is reported and nothing runs.
        Try
            duracion = CInt(CDbl(mtxtDur.Text))
            Pprom = CDbl(TxtPProm.Text)
            Pmax = CDbl(txtPmax.Text)
        Catch ex As Exception
            MsgBox("Los Valores ingresados no son enteros", MsgBoxStyle.Critical)
            Return
        End Try
        ' With no station selected, SelectedItem is Nothing, which CDbl turns into 0.
        numEst = CInt(CDbl(cboxEst.SelectedItem))
        If ProcesarInputs() Then
            FormGenCurv.Inicializar(Me, Cuenca)
        End If
    End Sub

    Private Sub Eventos_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Resets the progress bar each time the form regains focus.
        Me.Cuenca = CuencaPadre
        Me.ProgressBar1.Value = 0
        Me.ProgressBar1.Visible = False
    End Sub

    Private Sub Eventos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MyBase.ToolTip1.SetToolTip(Me.cboxEst, My.Resources.Resources.TooltipEstaciones)
        MyBase.ToolTip1.SetToolTip(Me.mtxtDur, My.Resources.Resources.Tooltipduracion)
        MyBase.ToolTip1.SetToolTip(Me.TxtPProm, My.Resources.Resources.Tooltipppromedio)
        MyBase.ToolTip1.SetToolTip(Me.txtPmax, My.Resources.Resources.ToolTipPMax)
    End Sub

End Class
