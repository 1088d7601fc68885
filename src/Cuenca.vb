Imports ERN.FileTypes
Imports ERN.FileTypes.Enumeraciones
Imports ERN.MetadatosCAPRA
Imports Crisis.Geometry
Imports Crisis.Graph2

''' <summary>
''' Holds the basin's stations, the dates recorded per year and the dates selected as events, and
''' from them builds yearly precipitation–area curves and their Gumbel fits. CalculaCurvasCuenca
''' needs SetShapeFile and BuscarEventos first, and CalculaFunciones needs CalculaCurvasCuenca.
''' </summary>
Public Class Cuenca
    Private estaciones As New ArrayList
    Public fechasRegistros As New ArrayList
    Public fechasAnalisis As New ArrayList

    'Duración del evento
    Private duracion As Double
    'Cabecera de la malla de información
    Private gh As New GridHeader
    ''Datos de curvas PA
    Public curvasPADF As ListaDuraciones
    Public CurvasPAxAnio As New ArrayList
    'Variables auxiliares
    Private CVprom As Double = 0.0#
    Private lNFechasReg As Long = 0
    Private lNFechasEvt As Long = 0

    'Matriz de eventos máximos por estación, número total de años y número total de estaciones.
    'Primero corresponde a las estaciones y el segundo a los años.
    Private mxEvEstAnio As Double()()
    'Área de la cuenca en Kilometros cuadrados
    Private shape As New Shape
    Private shpArea As Double = 0.0#
    Private shpFile As String = ""

    'Eventos (funciones para cálculo de curvas de PA)
    Public Shared Event IncByOne()
    Public Shared Event IncByOneInCurvas()
    Public Shared Event IncByOneGenCurvas()

    'Variables para el calculo de mapas desde BuscarCurvaPA
    Private mapasAnuales() As ModGRN
    Private mapaPromedio As ModGRN
    Private bMapa As Boolean = False

    Public Function getDuracion() As Double
        getDuracion = duracion
    End Function

    ''' <summary>
    ''' Returns an empty string when the first shape has positive area, otherwise an error message;
    ''' the file stays opened either way.
    ''' </summary>
    Public Function SetShapeFile(ByVal path As String) As String
        Dim ret As String

        shpFile = path
        shape.OpenRead(shpFile)
        shpArea = shape.Area(0, 0, True)
        If shpArea > 0 Then
            ret = ""
        Else
            ret = "Se requiere un shape con el poligono de la cuenca"
        End If

        SetShapeFile = ret
    End Function

    Public Function EstacionesProcesadas() As Integer
        EstacionesProcesadas = estaciones.Count
    End Function
    Public Function RegistrosProcesados() As Integer
        RegistrosProcesados = fechasRegistros.Count
    End Function
    ''' <summary>
    ''' One count of selected event dates per year, in the order of fechasAnalisis; throws when
    ''' BuscarEventos has produced no years.
    ''' </summary>
    Public Function AniosEventosSeleccionados() As Integer()
        Dim p As Integer
        p = fechasAnalisis.Count

        If p > 0 Then
            Dim ret(p - 1) As Integer
            For i As Integer = 0 To ret.Length - 1
                ret(i) = CType(fechasAnalisis(i), FechasxAnio).GetFechas.Count
            Next i
            AniosEventosSeleccionados = ret
        Else
            Throw New System.Exception("No hay elementos")
        End If
    End Function
    Public Function CountRegistros() As Long
        CountRegistros = lNFechasReg
    End Function
    Public Function CountEventos() As Long
        CountEventos = lNFechasEvt
    End Function
    ''' <summary>
    ''' Returns True only when the user cancels on a bad date, after clearing the stations;
    ''' otherwise False. The "Estaciones" table gives name and two location fields per row and ends
    ''' at the first blank name; every other table is one year.
    ''' </summary>
    Public Function CargarDatosEstaciones(ByVal ds As DataSet, ByVal blnInfoDiaria As Boolean) As Boolean
        Dim dt As DataTable
        Dim dr As DataRow
        Dim found As Boolean
        Dim year As Integer
        Dim dc As DataColumn
        Dim estacion As Estacion
        Dim precip As Double
        Dim nEstacionFound As Integer
        Dim row As Integer
        Dim fecha As Date

        Dim fechas As ArrayList
        estaciones.Clear()
        ' A new load starts from no years and no event duration, as a new Cuenca does.
        fechasRegistros.Clear()
        duracion = 0
        fechas = New ArrayList
        lNFechasReg = 0
        For i As Integer = 0 To ds.Tables("Estaciones").Rows.Count - 1
            dr = ds.Tables("Estaciones").Rows(i)
            If dr(0).ToString.Trim.Length = 0 Then
                Exit For
            End If
            estacion = New Estacion(dr(0).ToString, New Ubicacion(dr(1).ToString, dr(2).ToString))
            estaciones.Add(estacion)
        Next i

        'Buscamos las estaciones referenciadas en el archivo de Excel
        For i As Integer = 0 To ds.Tables.Count - 1
            dt = ds.Tables(i)
            If dt.TableName.ToLower.Contains("estaciones") = False Then
                ' found lets only the first matched station column of each sheet collect the
                ' dates, so each date of a year is counted once.
                found = True
                fechas.Clear()
                ' The year comes from the table name with its last character dropped and
                ' apostrophes removed; a name that does not then parse as an integer throws.
                year = CType(dt.TableName.Substring(0, dt.TableName.Length - 1).Replace("'", ""), Integer)

                For j As Integer = 0 To dt.Columns.Count - 1
                    dc = dt.Columns(j)
                    If dc.ColumnName.Trim.Length = 0 Then
                        Exit For
                    End If
                    ' Date columns are skipped and column names matching no station are ignored; a
                    ' sheet with no matched station adds no year.
                    If dc.ColumnName.ToLower.Contains("fecha") = False Then
                        'Busca la estación correspondiente.
                        nEstacionFound = FindEstacion(dc.ColumnName)

                        If (nEstacionFound > -1) Then
                            estacion = CType(estaciones(nEstacionFound), Estacion)
                            'Busca en las filas de la hoja de cálculo asociada a la columna j.
                            For row = 0 To dc.Table.Rows.Count - 1
                                ' Rows with an empty first cell are skipped.
                                If dc.Table.Rows(row).Item(0).ToString.Trim.Length > 0 Then

                                    If TypeOf dc.Table.Rows(row).Item(0) Is Date = True Then
                                        fecha = dc.Table.Rows(row).Item(0)
                                        If found Then
                                            fechas.Add(fecha)
                                        End If
                                        precip = 0.0#
                                        Dim str As String = dc.Table.Rows(row).Item(j).ToString()

                                        ' Empty, non-numeric or negative readings are stored as 0.
                                        If (Double.TryParse(str, precip) = False) OrElse precip < 0.0# Then
                                            precip = 0.0#
                                        End If
                                        estacion.AgregarLluviaAEstacion(year, fecha, precip)
                                    Else
                                        ' OK skips just this row, so its date is not collected;
                                        ' Cancel discards the stations and ends the load.
                                        If MsgBox("ENG: Error, date [Column A] in incorrect format " + vbNewLine + _
                                                  "SPA: Error, la fecha [Columna A] tiene un formato incorrecto" + vbNewLine + vbNewLine + _
                                                  "Worksheet/Hoja: " & year & vbNewLine + _
                                                  " Row/Fila: " & (row + 1), _
                                                  vbOKCancel, Nothing) = MsgBoxResult.Cancel Then
                                            estaciones.Clear()
                                            fechas = New ArrayList
                                            lNFechasReg = 0
                                            Return True
                                        End If

                                        Continue For
                                    End If
                                End If
                            Next row

                            'Solo las estaciones
                            If found Then
                                lNFechasReg += fechas.Count
                                ' Copied because fechas is cleared and reused for the next sheet.
                                Dim fa As New FechasxAnio(year, New ArrayList(fechas))
                                fechasRegistros.Add(fa)
                                found = False
                            End If
                        End If
                    End If
                Next j
                ' Raised once per year sheet, matched or not.
                RaiseEvent IncByOneInCurvas()
            End If

        Next i

        Return False
    End Function

    ''' <summary>
    ''' Index of the first station whose name matches, or -1.
    ''' </summary>
    Public Function FindEstacion(ByVal strName As String) As Integer
        For i As Integer = 0 To estaciones.Count - 1
            If CType(estaciones(i), Estacion).CompareNombre(strName) = True Then
                Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' A date becomes an event when at least nEstacionesLluviaMayor0 stations have rain above 0, at
    ''' least one exceeds precipitacionMayorMin, and the mean over all stations reaches
    ''' precipitacionPromedioMin. Example: stations with 0, 10, 20 and 30 give 3 stations with rain
    ''' and a mean of 15.
    ''' </summary>
    Public Sub BuscarEventos(ByVal duracionEvento As Double, ByVal nEstacionesLluviaMayor0 As Double, ByVal precipitacionMayorMin As Double, ByVal precipitacionPromedioMin As Double)
        Dim numAnios As Integer
        Dim numEstaciones As Integer

        Dim anio As Integer
        Dim nEstLMayor0 As Integer
        Dim nEstLMayorMin As Integer
        Dim lluviaTotxEvento As Double

        Dim evtValido As Boolean
        Dim fechaEvento As Date

        fechasAnalisis.Clear()
        CurvasPAxAnio.Clear()

        lNFechasEvt = 0

        numEstaciones = estaciones.Count
        numAnios = fechasRegistros.Count
        If (numAnios <= 0) OrElse (numEstaciones <= 0) Then
            ' Only a warning; the method carries on with the empty counts.
            MsgBox("Revise que los nombres de las estaciones en el excel esten guardadas como texto, de ser necesario agrege un ' al principio, numAnios = " & numAnios & " numEstaciones = " & numEstaciones)
        End If

        'Se ajusta al valor real de la duración del evento.
        If (duracion <> duracionEvento) Then
            For i As Integer = 0 To numEstaciones - 1
                CType(estaciones(i), Estacion).reg2Eventos(duracionEvento)
            Next i
        End If
        duracion = duracionEvento

        'Intentamos redimensionar la matriz de eventos máximos por estación con respecto al número de estaciones y de registros.
        ReDim mxEvEstAnio(numEstaciones - 1)
        For i As Integer = 0 To numEstaciones - 1
            ReDim mxEvEstAnio(i)(numAnios - 1)
        Next i

        'Llenamos la matriz de eventos máxmos por estación y año.
        ' El índice I representa el año
        For i As Integer = 0 To numAnios - 1
            Dim fechas_i As FechasxAnio
            Dim fechasEvento As ArrayList
            Dim fechasEvtSel As ArrayList

            fechas_i = CType(fechasRegistros(i), FechasxAnio)
            anio = fechas_i.GetAnio
            fechasEvento = fechas_i.GetFechas
            fechasEvtSel = New ArrayList

            'Vamos a tomar las fechas correspondientes a cada evento.
            For j As Integer = 0 To fechasEvento.Count - 1
                nEstLMayor0 = 0
                nEstLMayorMin = 0
                lluviaTotxEvento = 0.0#
                evtValido = True
                fechaEvento = CType(fechasEvento(j), Date)
                'Realiza un conteo sobre todas las estaciones.
                ' El indice K hace referencia a la estación
                For k As Integer = 0 To numEstaciones - 1
                    Dim lluviaEvento As Double

                    lluviaEvento = CType(estaciones(k), Estacion).getEvento(fechaEvento)
                    'Contamos el número de estaciones con eventos diferentes de cero.
                    If (lluviaEvento > 0) Then nEstLMayor0 = nEstLMayor0 + 1
                    'Contamos el número de eventos que exceden el mínimo de lluvia permitido.
                    If (lluviaEvento > precipitacionMayorMin) Then nEstLMayorMin = nEstLMayorMin + 1
                    'Acumulamos las precipitaciones en el evento por todas las estaciones.
                    lluviaTotxEvento = lluviaTotxEvento + lluviaEvento

                    'Actualizamos el valor de precipitación máxima por estación y por año.
                    If lluviaEvento > mxEvEstAnio(k)(i) Then mxEvEstAnio(k)(i) = lluviaEvento
                Next k
                If (nEstLMayor0 < nEstacionesLluviaMayor0) Then
                    evtValido = False
                Else
                    If (nEstLMayorMin = 0) Then
                        evtValido = False
                    Else
                        'Calculamos el promedio de lluvia por evento por año y entre estaciones.
                        If (lluviaTotxEvento / numEstaciones) < precipitacionPromedioMin Then
                            evtValido = False
                        End If
                    End If
                End If
                If evtValido = True Then fechasEvtSel.Add(fechaEvento)
            Next j

            'Crea una lista de fechas para un año dado i con los eventos seleccionados entre las diferentes estaciones
            'lNFechasEvt se utiliza como un acumulador
            lNFechasEvt = lNFechasEvt + fechasEvtSel.Count
            ' Copy, because fechasEvtSel is cleared right after.
            fechasAnalisis.Add(New FechasxAnio(anio, New ArrayList(fechasEvtSel)))

            fechasEvtSel.Clear()
            RaiseEvent IncByOne()
        Next i
        ' Mean coefficient of variation of the yearly maxima, used by getCV_TR.
        CVprom = getCVprom(mxEvEstAnio)
    End Sub

    Public Property guardaMapa() As Boolean
        Get
            guardaMapa = bMapa
        End Get
        Set(value As Boolean)
            bMapa = value
        End Set
    End Property


    Public Sub saveMapa(ByVal fn As String)
        If guardaMapa Then
            mapaPromedio.WriteGRNToFile(fn)
        End If
    End Sub


    'Esta funciona le pasan los rangos que desean buscar y la función retorna las curvas y guarda un mapa promediando el lugar donde se va a calcular la cuenca
    Public Sub CalculaCurvasCuenca()
        ' For each year, interpolates every selected date over a grid on the shape's bounding box
        ' and keeps, per area step, the highest average rainfall; CurvasPAxAnio gets one entry per
        ' year.
        Dim XYs As New Dictionary(Of String, Ubicacion)
        Dim XYShapes As New Dictionary(Of String, Boolean)
        Dim pt As PointType
        Dim fechas_i As FechasxAnio
        Dim year As Integer

        CurvasPAxAnio.Clear()

        ' Only type 5, the shapefile polygon type, is processed; any other leaves CurvasPAxAnio
        ' empty.
        If shape.ShapeType <> 5 Then Return

        gh.FillGridHeader(100, 100, shape.Bounds.Xmin, shape.Bounds.Xmax, shape.Bounds.Ymin, shape.Bounds.Ymax, 0, 0)

        ' pt is the grid extent between the low and high corners; proceso divides it by Nx and Ny
        ' to give the cell size passed to CurvaPA.
        pt = (New PointType(gh.Xhi, gh.Yhi, 0)).KiloNormaliza(New PointType(gh.Xlo, gh.Ylo, 0))

        Dim fechaEvento As ArrayList
        ReDim mapasAnuales(fechasAnalisis.Count - 1)

        ' Cell coordinates and inside-polygon flags are computed once, keyed "i-j", and shared by
        ' every year and date.
        buscarCoordenadas(XYs, XYShapes)    'Overload con XY & XYshapes

        For j As Integer = 0 To fechasAnalisis.Count - 1
            Dim lCurva1t As ArrayList
            fechas_i = CType(fechasAnalisis(j), FechasxAnio)
            year = fechas_i.GetAnio
            fechaEvento = fechas_i.GetFechas

            lCurva1t = New ArrayList
            mapasAnuales(j) = New ModGRN(TipoVariable.Parametro, gh.Nx, gh.Ny, gh.Xlo, gh.Xhi, gh.Ylo, gh.Yhi, 1000, -1000)

            ' Date 0 runs alone first because it seeds lCurva1t, which the parallel runs then
            ' compare against by index; a year with no selected dates fails here on the empty
            ' list.
            proceso(mapasAnuales(j), 0, fechaEvento, pt, lCurva1t, XYs, XYShapes)

            ' The upper bound is exclusive, so this covers dates 1 to Count - 1.
            Parallel.For(1, fechaEvento.Count, Sub(ii)
                                                   proceso(mapasAnuales(j), ii, fechaEvento, pt, lCurva1t, XYs, XYShapes)
                                               End Sub)

            If (guardaMapa) Then
                ' Turns the year's summed map into a mean per event. Cells outside the polygon
                ' keep -9999: three events sum to -29997, which divides back to -9999.
                promediaMapa(mapasAnuales(j), fechaEvento.Count)
            End If

            Dim v As New valoresPAxAnio
            v.anio = year
            v.datosPA = lCurva1t    '---> Curva correspondiente
            CurvasPAxAnio.Add(v)    '--->Todas las curvas en una sola variable
            RaiseEvent IncByOneGenCurvas()
        Next

        If (guardaMapa) Then
            ' The basin map is the mean of the yearly mean maps.
            promediaMapa(mapasAnuales)
        End If
    End Sub

    ''' <summary>
    ''' Fills both dictionaries for 1-based cells; when Dx is not positive they stay empty.
    ''' </summary>
    Private Sub buscarCoordenadas(ByRef XYs As Dictionary(Of String, Ubicacion), ByRef XYShapes As Dictionary(Of String, Boolean))
        Dim mapaaux As New ModGRN(TipoVariable.Parametro, gh.Nx, gh.Ny, gh.Xlo, gh.Xhi, gh.Ylo, gh.Yhi, 1000, -1000)

        If gh.Dx <= 0 Then
            Return
        End If
        For i As Integer = 1 To gh.Nx
            For j As Integer = 1 To gh.Ny
                'Ubicación en el mapa regional creado
                Dim u As New Ubicacion(mapaaux.GetCoordinates(i, j))
                XYs.Add(i & "-" & j, u)

                'Verifica si esta dentro del shape que se recibió de entrada.
                If shape.InsideShape(u) Then
                    XYShapes.Add(i & "-" & j, True)
                Else
                    XYShapes.Add(i & "-" & j, False)
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Interpolates the stations' rain for date j over the grid, takes its precipitation–area curve
    ''' and merges it into curvaPA, keeping per index the larger average. The merge assumes every
    ''' curve has the same length and area order.
    ''' </summary>
    Private Sub proceso(ByVal mapasA As ModGRN, ByVal j As Integer, ByVal fechasLluvia As ArrayList, ByVal pt As PointType, ByVal curvaPA As ArrayList, ByVal coordena As Dictionary(Of String, Ubicacion), ByVal coorSH As Dictionary(Of String, Boolean))
        Dim fecha_i As Date
        Dim estacion As Estacion
        Dim campo0 As Capa
        Dim campo As Capa
        Dim valorPrecip As Double
        Dim Curva_i As ArrayList

        fecha_i = CType(fechasLluvia(j), Date)

        campo0 = New Capa
        For k As Integer = 0 To estaciones.Count - 1   'Recorre cada estación
            estacion = CType(estaciones(k), Estacion)

            valorPrecip = estacion.getEvento(fecha_i)    'se busca la prec de la estación k para una cierta fecha

            Dim dato As New Dato(estacion.GetUbicacion, valorPrecip)
            campo0.Adiciona(dato)
        Next

        If guardaMapa Then
            campo = MakeLayer(campo0, coordena, coorSH, mapasA)
        Else
            campo = MakeLayer(campo0, coordena, coorSH)
        End If

        Curva_i = campo.CurvaPA(0, pt.x / gh.Nx, pt.y / gh.Ny)
        If j = 0 Then
            For k As Integer = 0 To Curva_i.Count - 1
                curvaPA.Add(Curva_i(k))
            Next
        Else
            SyncLock curvaPA
                For k As Integer = 0 To Curva_i.Count - 1
                    If CType(curvaPA(k), datosPA).precipitacionPromedio < CType(Curva_i(k), datosPA).precipitacionPromedio Then
                        curvaPA(k) = Curva_i(k)
                    End If
                Next
            End SyncLock
        End If
    End Sub
    ''' <summary>
    ''' Divides every cell by n, the number of events summed into the map.
    ''' </summary>
    Public Sub promediaMapa(ByVal mapa As ModGRN, ByVal n As Integer)
        For j As Integer = 1 To gh.Nx
            For k As Integer = 1 To gh.Ny
                mapa.SetZValue(j, k, mapa.GetZ(j, k) / n)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Cell-wise mean over all yearly maps. Example: cells of 10, 20 and 30 give 20.
    ''' </summary>
    Public Sub promediaMapa(ByVal mapas() As ModGRN)
        mapaPromedio = New ModGRN(TipoVariable.Parametro, gh.Nx, gh.Ny, gh.Xlo, gh.Xhi, gh.Ylo, gh.Yhi, 1000, -1000)
        For j As Integer = 1 To gh.Nx
            For k As Integer = 1 To gh.Ny
                For i As Integer = 0 To mapas.Count - 1
                    mapaPromedio.SetZValue(j, k, mapaPromedio.GetZ(j, k) + mapas(i).GetZ(j, k))
                Next
                mapaPromedio.SetZValue(j, k, (mapaPromedio.GetZ(j, k) / mapas.Count))
            Next
        Next
    End Sub

    'Funcion que toma los puntos antiguos y 
    Private Function MakeLayer(ByVal capa0 As Capa, coor As Dictionary(Of String, Ubicacion), coorSHP As Dictionary(Of String, Boolean), Optional ByRef mapa As ModGRN = Nothing, Optional ByVal fname As String = "") As Capa
        ' Every grid cell goes into the layer; cells outside the polygon carry -9999 instead of an
        ' IDW value. When mapa is given, each z is added to it so callers can average later.
        Dim capa As New Capa    'capa final que se retorna
        Dim interpola As IInterpolacion = New IDWInterpola_hood()

        Dim u As Ubicacion
        Dim z As Double
        Dim dz As Double = -9999D

        'Cuadrícula regional
        If gh.Dx <= 0 Then
            ' Returns an empty layer when the grid has no cell width.
            Return capa
        End If

        For i As Integer = 1 To gh.Nx
            For j As Integer = 1 To gh.Ny
                'Ubicación en el mapa regional creado
                u = coor(i & "-" & j)   'COORDENADAS

                If coorSHP(i & "-" & j) Then
                    z = interpola.Interpola(u, capa0)   'ENTRA CON PUNTO I QUE TIENE UNA COOR. & EL MAPA CON LAS PREC P. CALCULA UN VALOR DE PREC EN EL PUNTO I DEL MALLADO
                Else
                    z = dz
                End If

                Dim dato As New Dato(u, z)
                capa.Adiciona(dato)

                If IsNothing(mapa) = False Then
                    SyncLock mapa
                        mapa.SetZValue(i, j, mapa.GetZ(i, j) + z)
                    End SyncLock
                End If

            Next
        Next

        Return capa
    End Function

    ''' <summary>
    ''' Builds one Duracion per accumulated-area step, taken from the first year's curve, collects
    ''' that step's average rainfall for every year, then fits a Gumbel function to each. Every
    ''' year's curve must list the same steps in the same order; with no years it throws on index 0.
    ''' </summary>
    Public Sub CalculaFunciones()
        Dim year As Integer
        Dim duracion As Double
        Dim precipt As Double

        'Agregamos las duraciones.
        curvasPADF = New ListaDuraciones()

        'Acá toca fijarnos en el indice i, porque es el que nos esta definiendo la duración.
        'El indice j recorre los años de CurvasPAxAnio
        For i As Integer = 0 To CType(CurvasPAxAnio(0), valoresPAxAnio).datosPA.Count - 1

            'Agregamos la duración.
            duracion = CType(CType(CurvasPAxAnio(0), valoresPAxAnio).datosPA(i), datosPA).areaAcumulada
            curvasPADF.Nuevo(duracion)

            'Agregamos la precipitación (para cada duración tenemos esos valores)
            For j As Integer = 0 To CurvasPAxAnio.Count - 1
                With CType(CurvasPAxAnio(j), valoresPAxAnio)
                    year = .anio
                    precipt = CType(.datosPA(i), datosPA).precipitacionPromedio
                End With
                AgregarPrecipitacionxDuracion(duracion, year, precipt)
            Next
        Next

        'Recorremos todas las duraciones.
        For i As Integer = 0 To curvasPADF.GetCount - 1
            Dim duracion_i As Duracion
            Dim funcion As IFuncion

            duracion_i = CType(curvasPADF.GetItem(i), Duracion)
            funcion = New FuncionGumble()
            funcion.CalcularParametrosFuncion(duracion_i.GetPrecipxDuracion)
            duracion_i.setfuncion(funcion)
        Next i
    End Sub

    Public Sub AgregarDuracion(ByVal duracion As Double)
        curvasPADF.Nuevo(duracion)
    End Sub

    Public Sub AgregarPrecipitacionxDuracion(ByVal duracion As Double, ByVal precip As PrecipxVentana)
        CType(curvasPADF.BuscarxDuracion(duracion), Duracion).AgregarPrecipxDuracion(precip)
    End Sub
    Public Sub AgregarPrecipitacionxDuracion(ByVal duracion As Double, ByVal anio As Integer, ByVal prof As Double)
        CType(curvasPADF.BuscarxDuracion(duracion), Duracion).AgregarPrecipxDuracion(anio, prof)
    End Sub
    'Retorna la curva para un período de retorno dado.
    Public Function curvaTR(ByVal TR As Double) As ArrayList
        Dim nDur As Integer
        Dim curva As ArrayList
        Dim precTmp As Double

        nDur = curvasPADF.GetCount
        curva = New ArrayList()

        For i As Integer = 0 To nDur - 1
            Dim valoresCurvaPA As valoresCurvaPA
            Dim duraTmp As Duracion = CType(curvasPADF.GetItem(i), Duracion)

            precTmp = duraTmp.GetFuncion().CalcularValorFuncion(TR)

            valoresCurvaPA = New valoresCurvaPA

            ' area receives the Duracion value, which CalculaFunciones filled with the accumulated
            ' area.
            valoresCurvaPA.area = duraTmp.GetDuracion
            valoresCurvaPA.precipitacion = precTmp

            curva.Add(valoresCurvaPA)
        Next

        Return curva
    End Function

    ''' <summary>
    ''' Standard error of the Gumbel quantile for return period TR, σ/√n·√(1 + 1.1396·Kt + 1.1·Kt²),
    ''' divided by the quantile μ + Kt·σ, with CV = σ/μ and n the number of years. TR must exceed 1.
    ''' </summary>
    Public Function getCV_TR(ByVal TR As Double) As Double
        Dim Kt As Double
        Dim l As Double

        ' Gumbel frequency factor. Example: TR = 2 gives Kt ≈ -0.164, TR = 100 gives Kt ≈ 3.14.
        Kt = -Math.Sqrt(6) / Math.PI * (0.5772 + Math.Log(Math.Log(TR / (TR - 1))))

        l = 1 + 1.1396 * Kt + 1.1 * (Kt ^ 2)

        Return 1 / Math.Sqrt(mxEvEstAnio(0).Length) * Math.Sqrt(l) / (1 / CVprom + Kt)
    End Function

    ''' <summary>
    ''' Sample coefficient of variation (n - 1 divisor) of each station's yearly maxima, averaged
    ''' over stations. Example: 10, 20, 30 give mean 20, deviation 10, CV 0.5. A single year or an
    ''' all-zero station yields NaN, and so do no stations or no years.
    ''' </summary>
    Private Function getCVprom(ByVal evtMaxEstAnio As Double()()) As Double
        Dim nEst As Integer
        Dim nRegxEstac As Integer
        Dim cv() As Double
        Dim mxAnios As Double()
        Dim prom As Double
        Dim acc As Double


        nEst = evtMaxEstAnio.Length
        If nEst = 0 OrElse evtMaxEstAnio(0).Length = 0 Then Return Double.NaN
        nRegxEstac = evtMaxEstAnio(0).Length
        If nEst < 0 Then Throw New NullReferenceException

        ReDim cv(nEst - 1)

        'Para cada estación del arreglo
        For i As Integer = 0 To nEst - 1
            'Me traigo la estacion i
            mxAnios = evtMaxEstAnio(i)

            'Obtenemos el promedio de precipitaciones máximas para la i-ésima estación,
            'tomando todos los registros de años que tengamos.
            prom = mxAnios.Average

            'Encontramos la suma de las diferencias cuadradas entre la precipitación máxima
            'para un año dado en cada estación y el promedio. Siendo j el número de registros
            'tomados como muestra para dicha estación.
            acc = 0
            For j As Integer = 0 To nRegxEstac - 1
                acc = acc + (mxAnios(j) - prom) ^ 2
            Next j

            'Cálculamos la raíz cuadrada y lo almacenamos en el arreglo para las diferentes
            'estaciones
            cv(i) = Math.Sqrt(acc / (nRegxEstac - 1)) / prom
        Next i

        'Retornamos el promedio de los cv entre diferentes estaciones.
        Return cv.Average
    End Function


    ''' <summary>
    ''' One deviation per area step from its fitted function at return period TR, also given the
    ''' number of steps.
    ''' </summary>
    public Function desviacionTR(ByVal TR As Double) As double ()

        Dim nDur   As Integer
        Dim arDesv As Double ()

        nDur   = curvasPADF.GetCount
        If nDur < 0 Then   Throw New NullReferenceException
        Redim arDesv(nDur - 1)

        For i As Integer = 0 To nDur - 1
            arDesv(i) = curvasPADF.GetItem(i).GetFuncion.getDesviacion(TR, nDur)
        Next i

        Return arDesv
    End Function

End Class
