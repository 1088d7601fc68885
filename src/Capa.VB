Public Class Capa

    Private lista As ArrayList

    Public Sub New()
        Me.lista = New ArrayList
    End Sub

    Public Sub Adiciona(ByVal dato As Dato)
        lista.Add(dato)
    End Sub

    Public Function GetValor(ByVal index As Integer) As Double
        Return Me.GetDato(index).GetValor()
    End Function

    Public Function GetXY(ByVal index As Integer) As Ubicacion
        Return Me.GetDato(index).GetXY()
    End Function

    Public Function GetDato(ByVal index As Integer) As Dato
        If index > lista.Count Then
            Throw New IndexOutOfRangeException
        End If
        Return CType(lista(index), Dato)
    End Function

    Public Function GetCount() As Integer
        Return lista.Count()
    End Function

    Public Sub CollSort()
        lista.Sort()
    End Sub

    Public Function CalcularValor(ByVal XY As Ubicacion) As Double
        Dim interpolacion As IInterpolacion = New IDWInterpola()
        Return interpolacion.Interpola(XY, Me.lista)
    End Function

    Public Function CalcularValor(ByVal X As Double, ByVal Y As Double) As Double
        Return CalcularValor(New Ubicacion(X, Y))
    End Function

    Public Function CurvaPA(ByVal area As Double, ByVal divX As Double, ByVal divY As Double) As ArrayList
        Me.CollSort()
        Dim listaPA As New ArrayList
        Dim area_celda = divX * divY
        Dim area_acumulada As Double = 0
        Dim precipitacion_acumulada As Double = 0.0
        Dim precipitacion_promedio As Double = 0.0
        Dim datoPA As datosPA
        Dim dato As Dato
        'Calcula el promedio a medida que se van ingresando los datos ya ordenados
        For i As Integer = 0 To lista.Count - 1
            dato = CType(lista.Item(i), Dato)
            If dato.GetValor >= 0 Then
                area_acumulada += area_celda
                precipitacion_acumulada += dato.GetValor
                precipitacion_promedio = precipitacion_acumulada / (i + 1)
                datoPA = New datosPA
                datoPA.areaAcumulada = area_acumulada
                datoPA.precipitacionPromedio = precipitacion_promedio
                listaPA.Add(datoPA)
            End If
        Next
        Dim listRet As New ArrayList
        Dim adelantos As Integer = CType((listaPA.Count / 100), Integer)
        If adelantos < 1 Then adelantos = 1
        Dim cantDatos As Integer = listaPA.Count
        For i As Integer = 0 To cantDatos - 1 Step adelantos
            listRet.Add(listaPA(i))
        Next
        Return listRet
    End Function


End Class

Public Class datosPA
    Public areaAcumulada As Double
    Public precipitacionPromedio As Double
End Class
