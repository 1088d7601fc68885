''' <summary>
''' Exercises the rain-curve code under xUnit. CurvasTests runs the whole path from the sample basin
''' shapefile and workbook through event search and curve and function fitting, then writes curves
''' with PADF.salvaTXT and reads them back with leePADF. ReglasCurvasTests checks one rule at a time
''' on small inputs built in code. Each test builds its own Cuenca or Capa, so no state passes
''' between tests.
''' </summary>
Public Class CurvasTests
    ''' <summary>
    ''' Fixtures are resolved from the folder of the test binaries, so Datos/cuenca.shp and
    ''' CurvasEjemploInput.xls must be there.
    ''' </summary>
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
        ' Loading the same workbook again and searching again must give the same count, so a
        ' reload must not add the records twice.
        Dim eventos As Long = c.CountEventos()
        ' Al volver atras y continuar, el libro se carga de nuevo en la misma cuenca.
        Assert.False(c.CargarDatosEstaciones(New ExcelReader().CargaArchivo2003(Path.Combine(base, "CurvasEjemploInput.xls")), True))
        c.BuscarEventos(1, 2, 10, 5)
        Assert.Equal(eventos, c.CountEventos())
        Assert.Equal(3, c.AniosEventosSeleccionados().Length)
        Assert.DoesNotContain(0, c.AniosEventosSeleccionados())
        c.CalculaCurvasCuenca()
        c.CalculaFunciones()
        Assert.Equal(c.curvasPADF.GetCount(), c.desviacionTR(10).Length)

        ' Deleting the fresh temp file leaves an unused path. Two curves come back from two
        ' salvaTXT calls, so each call must add its curve and keep what is already in the file.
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
        ' Indices run from 0 to Count, so Count is the last row, not the number of rows: the
        ' two-row block in LeePADFPorBloques reads back with Count 1.
        Assert.True(c10.getValor(CurvaPADF.Fila.Area, c10.Count) > c10.getValor(CurvaPADF.Fila.Area, 0))
    End Sub
End Class

Public Class ReglasCurvasTests
    Private Shared Function Lista(ParamArray valores() As Double) As ArrayList
        Dim l As New ArrayList
        For k As Integer = 0 To valores.Length - 1
            l.Add(New PrecipxVentana(2000 + k, valores(k)))
        Next
        Return l
    End Function

    <Fact>
    Public Sub GumbelPorMomentosPonderados()
        Dim f As New FuncionGumble
        f.CalcularParametrosFuncion(Lista(30, 10, 20))
        ' M0 = 20, M1 = (30 + 0.5 * 20) / 3; a = (2 M1 - M0) / ln 2; m = M0 - 0.5772 a.
        Dim a As Double = (2 * 40 / 3 - 20) / Math.Log(2)
        Dim m As Double = 20 - 0.5772 * a
        Assert.Equal(m - a * Math.Log(-Math.Log(1 - 1 / 50)), f.CalcularValorFuncion(50), 9)
        ' At a return period of 1 the non-exceedance probability is 0, where the formula has no
        ' finite value; 0 is expected.
        Assert.Equal(0.0, f.CalcularValorFuncion(1))
    End Sub

    <Fact>
    Public Sub EventosSumanDiasSiguientesAunqueCambieElAnio()
        Dim e As New Estacion("E", New Ubicacion(0, 0))
        e.AgregarLluviaAEstacion(2000, #12/30/2000#, 5)
        e.AgregarLluviaAEstacion(2000, #12/31/2000#, 7)
        e.AgregarLluviaAEstacion(2001, #1/1/2001#, 11)
        e.reg2Eventos(3)
        ' Over three-day windows, 30 Dec sums 5 + 7 + 11 = 23 across the new year, 31 Dec sums
        ' only 7 + 11 = 18, and a day with no record gives 0.
        Assert.Equal(23.0, e.getEvento(#12/30/2000#))
        Assert.Equal(18.0, e.getEvento(#12/31/2000#))
        Assert.Equal(0.0, e.getEvento(#1/1/1999#))
    End Sub

    ' Un dia con lluvias 0, 10, 20 y 30: tres estaciones con lluvia, maximo 30 y promedio 15.
    Private Shared Function CuencaDeUnDia() As Cuenca
        Dim ds As New DataSet
        Dim est As DataTable = ds.Tables.Add("Estaciones")
        est.Columns.Add("Nombre") : est.Columns.Add("X") : est.Columns.Add("Y")
        Dim anio As DataTable = ds.Tables.Add("'2001$")
        anio.Columns.Add("Fecha", GetType(Object))
        Dim fila As New List(Of Object) From {#3/1/2001#}
        For k As Integer = 0 To 3
            est.Rows.Add("E" & k, CStr(k), "0")
            anio.Columns.Add("E" & k, GetType(Object))
            fila.Add(10.0 * k)
        Next
        anio.Rows.Add(fila.ToArray())
        Dim c As New Cuenca
        Assert.False(c.CargarDatosEstaciones(ds, True))
        Return c
    End Function

    ''' <summary>
    ''' The single day has three rainy stations, a maximum of 30 and a mean of 15 over all four.
    ''' Asking for 4 stations, a maximum of 30 or a mean of 15.1 drops the event, so the maximum
    ''' must be exceeded while the mean may be equalled.
    ''' </summary>
    <Theory>
    <InlineData(3, 29, 15, 1)>
    <InlineData(4, 29, 15, 0)>
    <InlineData(3, 30, 15, 0)>
    <InlineData(3, 29, 15.1, 0)>
    Public Sub UmbralesDeSeleccionDeEventos(nEst As Integer, pMax As Double, pProm As Double, esperados As Integer)
        Dim c As Cuenca = CuencaDeUnDia()
        c.BuscarEventos(1, nEst, pMax, pProm)
        Assert.Equal(CLng(esperados), c.CountEventos())
    End Sub

    <Fact>
    Public Sub CurvaPAAcumulaAreaYPromediaDeMayorAMenor()
        Dim capa As New Capa
        For Each v As Double In {10, -9999, 30, 20}
            capa.Adiciona(New Dato(0, 0, v))
        Next
        ' The -9999 is left out, so four values give three points. Ranked 30, 20, 10, each adds 6
        ' to the area, and the running mean goes 30, 25, 20.
        Dim curva As ArrayList = capa.CurvaPA(0, 2, 3)
        Assert.Equal(3, curva.Count)
        Dim esperado(,) As Double = {{6, 30}, {12, 25}, {18, 20}}
        For k As Integer = 0 To 2
            Assert.Equal(esperado(k, 0), CType(curva(k), datosPA).areaAcumulada)
            Assert.Equal(esperado(k, 1), CType(curva(k), datosPA).precipitacionPromedio)
        Next
    End Sub

    <Fact>
    Public Sub IDWEnYEntreEstaciones()
        Dim capa As New Capa
        capa.Adiciona(New Dato(-0.01, 0, 10))
        capa.Adiciona(New Dato(0.01, 0, 30))
        capa.Adiciona(New Dato(0.03, 0, 50))
        Assert.Equal(30.0, New IDWInterpola().Interpola(New Ubicacion(0.01, 0), capa))
        ' Con pesos 1/d: 10 y 30 a 1 unidad, 50 a 3 unidades.
        Assert.Equal((10 + 30 + 50 / 3) / (2 + 1 / 3), New IDWInterpola().Interpola(New Ubicacion(0, 0), capa), 6)
        ' Sobre una estacion en cero, el valor es cero.
        capa.Adiciona(New Dato(0.05, 0, 0))
        Assert.Equal(0.0, New IDWInterpola().Interpola(New Ubicacion(0.05, 0), capa))

        ' El vecindario toma la estacion mas cercana de cada cuadrante, con pesos 1/d^2.
        Dim cuadrantes As New Capa
        cuadrantes.Adiciona(New Dato(0.01, 0.01, 10))
        cuadrantes.Adiciona(New Dato(-0.01, 0.01, 20))
        cuadrantes.Adiciona(New Dato(-0.01, -0.01, 30))
        cuadrantes.Adiciona(New Dato(0.01, -0.01, 40))
        cuadrantes.Adiciona(New Dato(0.05, 0.05, 1000))
        ' The four nearest stations are equally far away, so the result is their mean, 25.
        ' Counting the 1000, five times as far with weight 1/25, would give 140 / 4.04 ≈ 34.65.
        Assert.Equal(25.0, New IDWInterpola_hood().Interpola(New Ubicacion(0, 0), cuadrantes), 6)
        cuadrantes.Adiciona(New Dato(0, 0, 0))
        Assert.Equal(0.0, New IDWInterpola_hood().Interpola(New Ubicacion(0, 0), cuadrantes))
    End Sub

    <Fact>
    Public Sub LeePADFPorBloques()
        Dim archivo As String = Path.GetTempFileName()
        File.WriteAllText(archivo, String.Join(vbLf, {
            "==========================", "TR: 100", "Duracion: 2", "CV(TR): -0.2", "1 50", "10" & vbTab & "40",
            "==========================", "Duracion: 1", "TR: 10", "CV(TR): 0.1", "1 30", "10 20",
            "==========================", "Duracion: 2", "TR: 100", "CV(TR): 0.5", "1 99", ""}))
        Dim curvas As CurvasPADF = New PADF().leePADF(archivo)
        ' El bloque repetido (misma duracion y TR) se descarta; se ordena por duracion y TR.
        Assert.Equal(2, curvas.getCount())
        ' Fields come in any order, and a tab may separate the values in a row. Of the two
        ' duration-2, TR-100 blocks the first is kept, and its CV of -0.2 reads back as 0.2.
        Assert.Equal(1.0, curvas.getCurva(0).duracion)
        Dim c As CurvaPADF = curvas.getCurva(1)
        Assert.Equal(100.0, c.valorTR)
        Assert.Equal(0.2, c.valorCV)
        Assert.Equal(1, c.Count)
        Assert.Equal(40.0, c.getValor(CurvaPADF.Fila.Precipitacion, 1))

        ' Un archivo que no se puede leer o escribir no pasa por bueno.
        File.AppendAllText(archivo, "==========================" & vbLf & "Duracion: 3" & vbLf & "TR: 5" & vbLf & "CV(TR): 0.1" & vbLf & "1 x" & vbLf)
        ' A non-numeric value and an unwritable path must both raise their exceptions to the
        ' caller.
        Assert.Throws(Of FormatException)(Function() New PADF().leePADF(archivo))
        Assert.Throws(Of DirectoryNotFoundException)(Sub() PADF.salvaTXT(Path.Combine(archivo & "_no", "c.txt"), 1, 10, 0, New ArrayList))
    End Sub
End Class
