''' <summary>
''' Fits a Gumbel-type curve to precipitation samples by probability-weighted moments, so
''' CalcularParametrosFuncion must run before values are asked for. It walks a sorted copy
''' backwards: M0 is the mean, and M1 weights each value by (n-i)/(n-1). Then a = (2·M1−M0)/ln 2 and
''' m = M0−0.5772·a. The value is m−a·ln(−ln(1−1/TR)), or 0 when TR ≤ 1; e.g. a=10, m=50, TR=2 gives
''' about 53.67. The deviation is sqrt(8a²/n·(TR^0.25−1)). The array overload leaves the parameters
''' unchanged.
''' </summary>
Public Class FuncionGumble
    Implements IFuncion

    Private a As Double
    Private m As Double
    Private M0 As Double
    Private M1 As Double

    Public Sub CalcularParametrosFuncion(ByVal prof() As PrecipxVentana) Implements IFuncion.CalcularParametrosFuncion

    End Sub

    Public Sub CalcularParametrosFuncion(ByVal precipitacionesArray As System.Collections.ArrayList) Implements IFuncion.CalcularParametrosFuncion
        Dim precipitaciones As New System.Collections.ArrayList(precipitacionesArray)
        precipitaciones.Sort()

        Dim precipitacionesAcumuladas As Double = 0
        Dim jPrecipitacionesAcumuladas As Double = 0
        Dim i As Integer = 1
        Dim n As Integer = precipitaciones.Count
        For k As Integer = n - 1 To 0 Step -1
            Dim prec As Double = (CType(precipitaciones.Item(k), PrecipxVentana)).GetPrecipitacion
            precipitacionesAcumuladas += prec
            jPrecipitacionesAcumuladas += ((n - i) / (n - 1)) * prec
            i += 1
        Next
        Dim decimaC As Double = 1 / n
        M0 = decimaC * precipitacionesAcumuladas
        M1 = decimaC * jPrecipitacionesAcumuladas
        a = (2 * M1 - M0) / Math.Log(2)
        m = M0 - 0.5772 * a
    End Sub

    Public Function CalcularValorFuncion(ByVal TR As Double) As Double Implements IFuncion.CalcularValorFuncion
        If TR > 1 Then
            Return m - a * Math.Log(-Math.Log(1 - 1 / TR))
        End If
        Return 0.0
    End Function

    Public Function getDesviacion(ByVal TR As Double, ByVal n As Double) As Double Implements IFuncion.getDesviacion
        Return System.Math.Sqrt(((8 * Math.Pow(a, 2)) / n) * (Math.Pow(TR, 0.25) - 1))
    End Function

End Class
