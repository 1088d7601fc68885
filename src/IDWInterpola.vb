''' <summary>
''' Inverse-distance interpolation with exponent 1 over every station in a Capa, using
''' KiloNormaliza(...).Magnitud as the distance. The weights 1/d are normalised by their sum. A
''' station at zero distance returns its own value and skips the weighting. For example, values 10
''' and 20 at distances 1 and 3 get weights 1 and 1/3, so the result is (10+20/3)/(4/3) = 12.5. The
''' ArrayList overload copies its Dato items into a new Capa and delegates.
''' </summary>
Public Class IDWInterpola
    Implements IInterpolacion
    Private b As Double = 1
    Private smooth As Double = 0

    Public Function Interpola(ByVal XY As Ubicacion, ByVal listaDatos As Capa) As Double Implements IInterpolacion.Interpola
        Dim valorInterpolado As Double = 0
        Dim sumW As Double = 0.0
        Dim contador As Integer = listaDatos.GetCount()
        If contador < 0 Then
            Throw New NullReferenceException
        End If
        Dim w(contador - 1) As Double
        Dim z(contador - 1) As Double
        Dim dist As Double
        For i As Integer = 0 To listaDatos.GetCount - 1
            Dim c As Ubicacion = listaDatos.GetXY(i)
            z(i) = listaDatos.GetValor(i)
            dist = c.KiloNormaliza(XY.toPointType).Magnitud
            If dist = 0 Then
                valorInterpolado = z(i)
                Exit For
            Else
                w(i) = 1.0 / Math.Pow(dist, b)
                sumW = sumW + w(i)
            End If
        Next
        If dist <> 0 Then
            For i As Integer = 0 To listaDatos.GetCount - 1
                valorInterpolado += z(i) * w(i) / sumW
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
