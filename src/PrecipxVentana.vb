''' <summary>
''' Pairs a year with a maximum precipitation and orders instances by that precipitation alone. An
''' ArrayList of them sorted with the default comparer therefore runs from the smallest value to the
''' largest, and the year plays no part in the comparison.
''' </summary>
Public Class PrecipxVentana
    Implements IComparable
    Private anio As Integer
    Private precipitacionMaxima As Double

    Sub New(ByVal anio As Integer, ByVal prof As Double)
        Me.anio = anio
        precipitacionMaxima = prof
    End Sub

    Public Sub SetAnio(ByVal anio As Integer)
        Me.anio = anio
    End Sub

    Public Function GetAnio() As Integer
        Return anio
    End Function

    Public Sub SetPrecipitacion(ByVal prof As Double)
        Me.precipitacionMaxima = prof
    End Sub

    Public Function GetPrecipitacion() As Double
        Return precipitacionMaxima
    End Function

    Public Function CompareTo(ByVal o As Object) As Integer Implements System.IComparable.CompareTo
        If TypeOf o Is PrecipxVentana Then
            Dim precipxVentana As PrecipxVentana = o
            Return ComparePrecip(precipxVentana)
        Else
            ' Comparing against any other type throws InvalidCastException instead of returning an
            ' order.
            Throw New InvalidCastException("Se esperaba una clase diferente.")
        End If
    End Function
    Public Function ComparePrecip(ByVal precipxVentana As PrecipxVentana) As Integer
        Dim PrecipVentana As Double = precipxVentana.GetPrecipitacion
        Dim PrecipTemp As Double = Me.GetPrecipitacion()
        ' If either value is NaN, no branch matches and the function returns 0, the Integer
        ' default.
        If PrecipTemp = PrecipVentana Then
            Return 0
        ElseIf PrecipTemp > PrecipVentana Then
            Return 1
        ElseIf PrecipTemp < PrecipVentana Then
            Return -1
        End If
    End Function
End Class
