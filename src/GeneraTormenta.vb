#Region "Imports"
Imports ERN.HazardGrid
Imports Crisis.Geometry
Imports ERN.FileTypes
#End Region

Public Class GeneraTormenta
    Public Kmax As Double = 4 ' Multiplicador del eje mayor de la elipse
    Public Kmin As Double = 1
    Public AngMin As Double = 0 ' Ángulo minimo de inclinacion del eje mayor en radianes
    Public AngMax As Double = Math.PI 'Ángulo máximo de inclinacion del eje mayor
    Public curva As CurvaPADF ' Asigna la PADF a utilizar (lista de isoyetas o curva ERD)
    Public estado As Boolean = True ' Variable para el manejo de cancelación del cálculo
    Private centros() As PointType ' Listado de centros para generar tormentas
    Private frecuencias() As Double ' Listado de frecuencias de centros para generar tormentas

    'Calcula los centros que serán utilizados para la simulación; la frecuencia con que fue generado cada centro queda almacenada;
    'Si se recibe una Malla de Frecuencia, se utiliza ella para couniciar la frecuencia de cada centro
    Public Sub calculaCentros(ByVal nTormentas As Integer, ByVal shp As Shape, ByVal frecTotalTormentas As Double, _
                              Optional ByVal Malla As ModGRN = Nothing)
        ' Los centros se muestrean uniformemente en el rectángulo envolvente y se rechazan los que
        ' caen fuera; si la forma no tiene área interior el ciclo no termina.
        Dim cuadrante As BoundingBox = shp.Bounds
        Dim sumFrecuencias As Double = 0
        Dim minFrecuencia As Double = Double.MaxValue
        ReDim centros(nTormentas - 1)
        ReDim frecuencias(nTormentas - 1)

        For i = 0 To nTormentas - 1
            Dim XY As PointType = New PointType(0, 0, 0)
            Do
                XY.x = cuadrante.Xmin + Rnd() * (cuadrante.Xmax - cuadrante.Xmin)
                XY.y = cuadrante.Ymin + Rnd() * (cuadrante.Ymax - cuadrante.Ymin)
            Loop Until shp.InsideShape(XY)
            centros(i) = New PointType(XY.x, XY.y, 0)
            If Not IsNothing(Malla) Then
                frecuencias(i) = Math.Abs(Malla.GetZValue(XY, TipoInterpolacion.Bilineal))
                If frecuencias(i) < minFrecuencia Then minFrecuencia = frecuencias(i)
                sumFrecuencias = sumFrecuencias + frecuencias(i)
            Else
                frecuencias(i) = frecTotalTormentas / nTormentas
            End If
        Next

        'Si existe malla de frecuencia se normalizan todas las frecuencias de centros para que sumen la Frecuencia Total
        'Adicionalmente si existe algun centro de masa con valores negativos se suma la máxima frecuencia negativa a todos para
        'eliminar negativos
        If Not IsNothing(Malla) Then
            If minFrecuencia <= 0 Then
                For i = 0 To nTormentas - 1
                    frecuencias(i) = frecuencias(i) + (Math.Abs(minFrecuencia) + 1)
                Next
                sumFrecuencias = sumFrecuencias + (Math.Abs(minFrecuencia) + 1) * nTormentas
            End If
            For i = 0 To nTormentas - 1
                frecuencias(i) = frecuencias(i) / sumFrecuencias * frecTotalTormentas
            Next
        End If

    End Sub

    Public Function generaTormenta(ByVal shp As Shape, ByVal Nx As Short, ByVal Ny As Short, ByVal CV As Double, _
                                   ByVal NSimulaciones As Integer, ByVal nombre As String, ByVal indexOrigenFrecuencia As Integer) As EscenarioNormal
        Dim escenario As EscenarioNormal
        ' Requiere haber llamado antes a calculaCentros; indexOrigenFrecuencia debe estar entre 0
        ' y nTormentas - 1.
        If IsNothing(centros) Then Throw New Exception("Falta inicializar los vectores de centros y frecuencias")

        Dim c As PointType = centros(indexOrigenFrecuencia)
        Dim frec As Double = frecuencias(indexOrigenFrecuencia)
        Dim XY As PointType = New PointType(0, 0, 0), S As Double, valor As Double
        Dim cuadrante As BoundingBox = shp.Bounds
        ' Randomize reinicia la semilla con el reloj en cada llamada.
        Randomize()

        'Crea escenario normal, que es el que guardará el promedio y desviación de las NSimulaciones de cada tormenta
        escenario = New EscenarioNormal(1, 2, frec, nombre)
        ' La malla (1,1) acumula la suma y luego guarda la media; la (1,2) acumula los cuadrados y
        ' luego guarda la desviación.
        escenario.mvarGrids(1, 1) = New ModGRN(Enumeraciones.TipoVariable.Media, Nx, Ny, cuadrante.Xmin, cuadrante.Xmax, cuadrante.Ymin, cuadrante.Ymax, 1.0E+20, -1.0E+20)
        escenario.mvarGrids(1, 2) = New ModGRN(Enumeraciones.TipoVariable.Media, Nx, Ny, cuadrante.Xmin, cuadrante.Xmax, cuadrante.Ymin, cuadrante.Ymax, 1.0E+20, -1.0E+20)
        ' Ángulo y elongación se sortean una vez por llamada, así todas las simulaciones comparten
        ' la misma elipse.
        Dim AngTormenta As Double = AngMin + Rnd() * (AngMax - AngMin)
        Dim Kinc As Double = Kmin + Rnd() * (Kmax - Kmin)
        ' Dimensiones Nx+1 y Ny+1 para usar índices desde 1; la posición 0 no se usa.
        Dim dentroLimites(,) As Boolean = New Boolean(Nx, Ny) {}
        Dim gridMedio(,) As Double = New Double(Nx, Ny) {}

        'Vector auxiliar que guardará la precipitación media de la tormenta en cada punto de la malla asignado únicamente
        'si este ubicado dentro del área de la cuenca que se les pedirá calcular

        For i = 1 To Nx
            For j = 1 To Ny
                valor = 0.0
                XY = escenario.mvarGrids(1, 1).GetCoordinates(i, j)
                If shp.InsideShape(XY) Then
                    dentroLimites(i, j) = True
                    S = XY.AreaElipse(c, Kinc, AngTormenta)
                    valor = curva.Interpola(S, CurvaPADF.Fila.Isoyeta)
                Else
                    dentroLimites(i, j) = False
                End If
                gridMedio(i, j) = valor
                ' Al cancelar se devuelve Nothing y el escenario parcial se descarta.
                If estado = False Then Return Nothing
            Next
        Next

        'Para cada simulación realizada; se crea una desviación desde la precipitación media utilizando el cv indicado y
        'para cada punto un valor aleatorio; posteriormente se acumula el valor. se guarda el valor acumulado y el acumulado de los cuadrados

        For n = 1 To NSimulaciones
            RaiseEvent Avance(1)
            For i = 1 To Nx
                For j = 1 To Ny
                    If dentroLimites(i, j) = True Then
                        ' Se recorta en 0 porque la lluvia no puede ser negativa; esto eleva la
                        ' media simulada respecto a gridMedio.
                        valor = Math.Max(GeneraDesviacionNormal(gridMedio(i, j), CV), 0)
                        Dim aux As Double = escenario.mvarGrids(1, 1).GetZ(i, j)
                        escenario.mvarGrids(1, 1).SetZValue(i, j, aux + valor)
                        aux = escenario.mvarGrids(1, 2).GetZ(i, j)
                        escenario.mvarGrids(1, 2).SetZValue(i, j, aux + valor ^ 2)
                    End If
                    If estado = False Then Return Nothing
                Next
            Next
        Next

        'Calcula promedio y desviación como la raíz de la resta entre el promedio de los cuadrados y el cuadrado del promedio
        Dim auxPromedio, auxVariancia As Double
        ' Rango reiniciado a vacío antes de sobrescribir las celdas con media y desviación.
        escenario.mvarGrids(1, 1).SetZhi(-1.0E+20)
        escenario.mvarGrids(1, 1).SetZlo(1.0E+20)
        escenario.mvarGrids(1, 2).SetZhi(-1.0E+20)
        escenario.mvarGrids(1, 2).SetZlo(1.0E+20)
        For i = 1 To Nx
            For j = 1 To Ny
                ' El avance total es NSimulaciones más Nx*Ny eventos.
                RaiseEvent Avance(1)
                If dentroLimites(i, j) = True Then
                    auxPromedio = escenario.mvarGrids(1, 1).GetZ(i, j) / NSimulaciones
                    ' El máximo con 0 evita raíz de negativo por redondeo. Ejemplo: valores 2 y 4
                    ' dan suma 6, cuadrados 20; media 3, varianza 10 - 9 = 1, desviación 1.
                    auxVariancia = Math.Sqrt(Math.Max(escenario.mvarGrids(1, 2).GetZ(i, j) / NSimulaciones - auxPromedio * auxPromedio, 0))
                    escenario.mvarGrids(1, 1).SetZValue(i, j, auxPromedio)
                    escenario.mvarGrids(1, 2).SetZValue(i, j, auxVariancia)
                End If
                If estado = False Then Return Nothing
            Next
        Next

        Return escenario
    End Function

    Public Function GeneraDesviacionNormal(ByVal media As Double, ByVal cv As Double)
        Dim x1, x2, desv As Double
        x1 = Rnd()
        x2 = Rnd()
        ' Transformación de Box-Muller: desv sigue una normal estándar.
        desv = Math.Sqrt(-2 * Math.Log(x1)) * Math.Cos(2 * Math.PI * x2)
        ' La desviación resultante es media*cv; con media 50, cv 0.2 y desv 1 se obtiene 60.
        Return media * (1 + desv * cv)
    End Function

    ''' <summary>
    ''' Evento compartido: todas las instancias avisan a los mismos manejadores.
    ''' </summary>
    Public Shared Event Avance(ByVal numSim As Integer)

    Public Shared Function Random(ByVal Linf As Single, ByVal Lsup As Single) As Double
        Dim x As Double
        Call Randomize()
        x = Math.Abs(Rnd())
        ' Devuelve un valor en [Linf, Lsup); con Linf 2, Lsup 6 y x 0.25 resulta 3.
        Return Lsup - (1 - x) * (Lsup - Linf)
    End Function

End Class
