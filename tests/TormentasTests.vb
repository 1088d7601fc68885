Imports ERN.FileTypes

''' <summary>
''' Each test that needs a basin opens the cuenca.shp shapefile from the Datos folder under the test
''' binaries' base directory.
''' </summary>
Public Class TormentasTests
    Private ReadOnly base As String = AppDomain.CurrentDomain.BaseDirectory

    Private Function Cuenca() As Shape
        Dim shp As New Shape
        shp.OpenRead(Path.Combine(base, "Datos", "cuenca.shp"))
        Return shp
    End Function

    ''' <summary>
    ''' Reads the arguments in pairs as (area, precipitacion), so Curva(1, 80, 500, 60) gives two
    ''' points; an odd count throws at puntos(k + 1).
    ''' </summary>
    Private Shared Function Curva(ParamArray puntos() As Double) As ArrayList
        Dim l As New ArrayList
        For k As Integer = 0 To puntos.Length - 1 Step 2
            l.Add(New valoresCurvaPA With {.area = puntos(k), .precipitacion = puntos(k + 1)})
        Next
        Return l
    End Function

    <Fact>
    Public Sub DeLasCurvasSaleUnEscenarioPorTormenta()
        Dim archivo As String = Path.GetTempFileName()
        ' GetTempFileName creates the file, and deleting it means the file starts empty before the
        ' two salvaTXT calls, whose two curves the loop below reads back.
        File.Delete(archivo)
        PADF.salvaTXT(archivo, 1, 10, 0.1, Curva(1, 80, 500, 60, 2000, 40))
        PADF.salvaTXT(archivo, 1, 100, 0.2, Curva(1, 120, 500, 90, 2000, 60))
        Dim curvas As CurvasPADF = New PADF().leePADF(archivo)
        Dim shp As Shape = Cuenca()
        Dim dorvolio As String = archivo & ".dor"
        Dim f As New DORVOLIONormal(Enumeraciones.TipoAmenaza.Lluvia, 1, 2, Enumeraciones.TipoDistribucion.Ninguna, Enumeraciones.TipoVariable.Shapefile, New ERN.MetadatosCAPRA.MetaDatosCAPRA)
        f.OpenWrite(dorvolio)
        Dim t As New GeneraTormenta
        For i As Integer = 0 To curvas.getCount - 1
            t.curva = curvas.getCurva(i)
            ' The third argument is the total frequency for the centres, so the return period 10
            ' gives 0.1 and 100 gives 0.01.
            t.calculaCentros(2, shp, 1 / t.curva.valorTR)
            For j As Integer = 0 To 1
                ' Storm j is built on centre j, and the scenario name carries the return period,
                ' which the assertions below match.
                f.AddScenario(t.generaTormenta(shp, 8, 8, t.curva.valorCV, 5, "Lluvia_TR" & t.curva.valorTR & "_Tormenta" & j, j))
            Next
        Next
        f.Close()
        Dim texto As String = File.ReadAllText(dorvolio)
        For Each nombre As String In {"Lluvia_TR10_Tormenta0", "Lluvia_TR10_Tormenta1", "Lluvia_TR100_Tormenta0", "Lluvia_TR100_Tormenta1"}
            Assert.Contains("Nombre: " & nombre, texto)
        Next
        ' Counts the "DSAA" grid headers written for the four scenarios; the split yields one more
        ' piece than there are matches.
        Assert.Equal(8, texto.Split({"DSAA"}, StringSplitOptions.None).Length - 1)
    End Sub

    <Fact>
    Public Sub IsoyetasCorregidasEInterpoladas()
        ' The points are added out of area order, yet the expected isoyetas show they end up
        ' sorted by area (10, 20, 40).
        Dim c As New CurvaPADF
        c.addValor(20, 90, 0)
        c.addValor(10, 100, 0)
        c.addValor(40, 70, 0)
        ' Isoyetas: 100; 2 (20*90 - 10*100)/10 - 100 = 60; 2 (40*70 - 20*90)/20 - 60 = 40.
        c.corrigeCurva()
        Assert.Equal({100.0, 60.0, 40.0}, {c.getValor(CurvaPADF.Fila.Isoyeta, 0), c.getValor(CurvaPADF.Fila.Isoyeta, 1), c.getValor(CurvaPADF.Fila.Isoyeta, 2)})
        ' Below the first area and beyond the last, the first and last isoyetas are returned; 15
        ' lies midway between 10 and 20, giving (100 + 60) / 2 = 80, and 30 gives (60 + 40) / 2 =
        ' 50.
        Assert.Equal(100.0, c.Interpola(5, CurvaPADF.Fila.Isoyeta))
        Assert.Equal(80.0, c.Interpola(15, CurvaPADF.Fila.Isoyeta))
        Assert.Equal(50.0, c.Interpola(30, CurvaPADF.Fila.Isoyeta))
        Assert.Equal(40.0, c.Interpola(100, CurvaPADF.Fila.Isoyeta))
    End Sub

    <Fact>
    Public Sub CentrosDentroDeLaCuenca()
        Dim shp As Shape = Cuenca()
        Dim t As New GeneraTormenta
        t.calculaCentros(50, shp, 0.1)
        ' The private field is read by reflection, so renaming centros breaks this test.
        Dim centros() As Crisis.Geometry.PointType = GetType(GeneraTormenta).GetField("centros", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(t)
        Assert.Equal(50, centros.Length)
        Assert.All(centros, Sub(p) Assert.True(shp.InsideShape(p)))
    End Sub

    <Fact>
    Public Sub FrecuenciasDeLaMallaSumanElTotal()
        Dim shp As Shape = Cuenca()
        Dim b As Crisis.Geometry.BoundingBox = shp.Bounds
        Dim malla As New ModGRN(Enumeraciones.TipoVariable.Parametro, 3, 3, b.Xmin, b.Xmax, b.Ymin, b.Ymax, 1, -1)
        For i As Integer = 1 To 3
            For j As Integer = 1 To 3
                ' The cell values i * j - 3 run from -2 to 6 and include zero and negatives, while
                ' each storm frequency below must still be positive.
                malla.SetZValue(i, j, i * j - 3)
            Next
        Next
        Dim t As New GeneraTormenta With {.curva = New CurvaPADF}
        t.curva.addValor(1, 50, 0)
        t.curva.addValor(100, 40, 0)
        t.calculaCentros(4, shp, 0.01, malla)
        Dim suma As Double = 0
        For j As Integer = 0 To 3
            Dim e As EscenarioNormal = t.generaTormenta(shp, 2, 2, 0.1, 1, "T" & j, j)
            Assert.True(e.Frecuencia > 0)
            suma += e.Frecuencia
        Next
        ' The frequencies of the four centres must add up to the 0.01 passed to calculaCentros,
        ' within 12 decimal places.
        Assert.Equal(0.01, suma, 12)
    End Sub

    <Fact>
    Public Sub MallaMediaEnCeroFueraDeLaCuenca()
        Dim shp As Shape = Cuenca()
        Dim t As New GeneraTormenta With {.curva = New CurvaPADF}
        t.curva.addValor(1, 50, 0)
        t.curva.addValor(5000, 40, 0)
        t.calculaCentros(1, shp, 0.1)
        Dim media As ModGRN = t.generaTormenta(shp, 12, 12, 0.1, 3, "T", 0).mvarGrids(1, 1)
        For i As Integer = 1 To 12
            For j As Integer = 1 To 12
                ' A cell's value must be positive exactly when its coordinates lie inside the
                ' basin.
                Assert.Equal(shp.InsideShape(media.GetCoordinates(i, j)), media.GetZ(i, j) > 0)
            Next
        Next
    End Sub
End Class
