Public Class CurvasTests
    Private ReadOnly base As String = AppDomain.CurrentDomain.BaseDirectory

    ' Registros del libro de ejemplo cargados en la cuenca de prueba, como lo hace FormInputsCurvas.
    Private Function CuencaCargada() As Cuenca
        Dim c As New Cuenca
        Assert.Equal("", c.SetShapeFile(Path.Combine(base, "Datos", "cuenca.shp")))
        Dim ds As DataSet = New ExcelReader().CargaArchivo2003(Path.Combine(base, "CurvasEjemploInput.xls"))
        Assert.False(c.CargarDatosEstaciones(ds, True))
        Return c
    End Function

    <Fact>
    Public Sub DeLosRegistrosSalenUnaCurvaPorPeriodo()
        Dim c As Cuenca = CuencaCargada()
        Assert.Equal(4, c.EstacionesProcesadas())
        c.BuscarEventos(1, 2, 10, 5)
        Assert.Equal(3, c.AniosEventosSeleccionados().Length)
        Assert.DoesNotContain(0, c.AniosEventosSeleccionados())
        c.CalculaCurvasCuenca()
        c.CalculaFunciones()

        Dim archivo As String = Path.GetTempFileName()
        File.Delete(archivo)
        For Each tr As Integer In {10, 100}
            PADF.salvaTXT(archivo, c.getDuracion(), tr, c.getCV_TR(tr), c.curvaTR(tr))
        Next
        Dim curvas As CurvasPADF = New PADF().leePADF(archivo)
        Assert.Equal(2, curvas.getCount())
        Dim c10 As CurvaPADF = curvas.getCurva(0), c100 As CurvaPADF = curvas.getCurva(1)
        Assert.Equal(10.0, c10.valorTR)
        Assert.Equal(100.0, c100.valorTR)
        Assert.True(c10.Count > 10)
        ' Mayor periodo de retorno, mas lluvia; las areas acumuladas crecen.
        Assert.True(c100.getValor(CurvaPADF.Fila.Precipitacion, 0) > c10.getValor(CurvaPADF.Fila.Precipitacion, 0))
        Assert.True(c10.getValor(CurvaPADF.Fila.Area, c10.Count) > c10.getValor(CurvaPADF.Fila.Area, 0))
    End Sub
End Class
