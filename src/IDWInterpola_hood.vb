''' <summary>
''' Inverse-distance interpolation with exponent 2 over at most four neighbours chosen by hood. The
''' distance is sqrt(d²+smooth²), and smooth is 0. hood first keeps the nearest station in each
''' quadrant 1-4. It fills empty slots with the nearest stations not yet taken, and leaves -1 when
''' none remain; Interpola skips those slots. A zero distance returns that station's value directly.
''' For example, neighbours with values 10 and 20 at distances 1 and 2 weigh 1 and 0.25, giving
''' (10+5)/1.25 = 12. The ArrayList overload wraps its Dato items in a Capa first.
''' </summary>
Public Class IDWInterpola_hood
    Implements IInterpolacion

    Private b As Double = 2
    Private smooth As Double = 0

    ''' <summary>
    ''' Picks up to four station indexes, ideally the nearest station in each quadrant around XY.
    ''' A station on the same row as XY has quadrant 0; it is left out of the quadrants and, if
    ''' any, the first such station takes the first slot.
    ''' </summary>
    Private Function hood(ByVal XY As Ubicacion, ByVal listaDatos As Capa) As Integer()
        Dim quadrante As Integer = 4
        Dim vecinos(quadrante - 1) As Integer
        For k As Integer = 0 To vecinos.Length - 1
            vecinos(k) = -1
        Next
        Dim distancias() As Double
        Dim mquadrante() As Integer
        If listaDatos.GetCount < 0 Then
            Throw New ArgumentNullException
        End If
        ReDim distancias(listaDatos.GetCount - 1)
        ReDim mquadrante(listaDatos.GetCount - 1)
        For i As Integer = 0 To listaDatos.GetCount - 1
            Dim c As Ubicacion = listaDatos.GetXY(i)
            distancias(i) = XY.KiloNormaliza(c.toPointType).Magnitud
            mquadrante(i) = XY.GetCuadrante(c)
        Next
        For i As Integer = 0 To distancias.Length - 1
            If mquadrante(i) = 0 Then Continue For
            If vecinos(mquadrante(i) - 1) = -1 Then
                vecinos(mquadrante(i) - 1) = i
            End If
            If distancias(i) < distancias(vecinos(mquadrante(i) - 1)) Then
                vecinos(mquadrante(i) - 1) = i
            End If
        Next
        For k As Integer = 0 To quadrante - 1
            If vecinos(k) <> -1 Then
                mquadrante(vecinos(k)) = -1
            End If
        Next
        For i As Integer = 0 To quadrante - 1
            If vecinos(i) = -1 Then
                For j As Integer = 0 To distancias.Length - 1
                    If mquadrante(j) > 0 Then
                        If vecinos(i) = -1 Then
                            vecinos(i) = j
                        Else
                            If distancias(j) < distancias(vecinos(i)) Then
                                vecinos(i) = j
                            End If
                        End If
                    End If
                Next
                If vecinos(i) <> -1 Then
                    mquadrante(vecinos(i)) = -1
                End If
            End If
        Next
        For j As Integer = 0 To distancias.Length - 1
            If mquadrante(j) = 0 Then
                vecinos(0) = j
                Return vecinos
            End If
        Next
        Return vecinos
    End Function

    Public Function Interpola(ByVal XY As Ubicacion, ByVal listaDatos As Capa) As Double Implements IInterpolacion.Interpola
        Dim valorInterpolado As Double = 0
        Dim sumW As Double = 0.0
        Dim datosUsar() As Integer = hood(XY, listaDatos)
        If datosUsar.Length < 0 Then
            Throw New NullReferenceException
        End If
        Dim w(datosUsar.Length - 1) As Double
        Dim z(datosUsar.Length - 1) As Double
        Dim dist As Double
        For i As Integer = 0 To datosUsar.Length - 1
            If datosUsar(i) <> -1 Then
                Dim c As Ubicacion = listaDatos.GetXY(datosUsar(i))
                z(i) = listaDatos.GetValor(datosUsar(i))
                dist = Math.Sqrt((Math.Pow(c.KiloNormaliza(XY.toPointType).Magnitud, 2) + System.Math.Pow(smooth, 2)))
                If dist = 0 Then
                    valorInterpolado = z(i)
                    Exit For
                Else
                    w(i) = 1.0 / Math.Pow(dist, b)
                    sumW = sumW + w(i)
                End If
            End If
        Next
        If dist <> 0 Then
            For i As Integer = 0 To datosUsar.Length - 1
                If datosUsar(i) <> -1 Then
                    valorInterpolado += z(i) * w(i) / sumW
                End If
            Next
        End If
        Return valorInterpolado
    End Function

    Public Function Interpola(ByVal XY As Ubicacion, ByVal listaDatos As System.Collections.ArrayList) As Double Implements IInterpolacion.Interpola
        Dim listaDats As Capa = New Capa()
        For i As Integer = 0 To listaDatos.Count - 1
            listaDats.Adiciona(CType(listaDatos.Item(i), Dato))
        Next
        Return Me.Interpola(XY, listaDats)
    End Function

End Class
