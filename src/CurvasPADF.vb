''' <summary>
''' Stores precipitation–area–duration curves, each keyed by a duration and a return period, and
''' interpolates values on them by area. CurvasPADF keeps the curves in a list, finds one by exact
''' duration and return period, and sorts them through CurvaPADF.CompareTo. Each CurvaPADF grows its
''' array of points one at a time through addValor. The isoyeta column stays zero until corrigeCurva
''' sorts the points by area and derives it from area and precipitation. Interpola runs that
''' derivation on first use, while the first isoyeta is still zero, and then interpolates linearly
''' between neighbouring areas.
''' </summary>
Public Class CurvasPADF
    Public lista As List(Of CurvaPADF)
    ''' <summary>
    ''' Counts only curves passed through add, so getCount can differ from lista.Count if the public
    ''' list is changed directly.
    ''' </summary>
    Dim contador As Integer = 0
    Public Sub New()
        lista = New List(Of CurvaPADF)
    End Sub

    Public Sub add(ByVal curva As CurvaPADF)
        lista.Add(curva)
        contador += 1
    End Sub
    Public Function getCurva(ByVal index As Integer) As CurvaPADF
        Return lista(index)
    End Function
    Public Function getCount() As Integer
        Return contador
    End Function

    ''' <summary>
    ''' Returns the index of the first curve whose duration and return period both equal the
    ''' arguments by exact Double equality, or -1 when none matches.
    ''' </summary>
    Public Function buscaDTR(ByVal duracion As Double, ByVal TR As Double) As Integer
        For index As Integer = 0 To lista.Count - 1

            Dim fila As CurvaPADF = lista(index)
            If fila.duracion = duracion AndAlso fila.valorTR = TR Then
                Return index
            End If
        Next
        Return -1
    End Function

    Public Sub ordena()
        ' Sorts by duration and then by return period, using CompareTo.
        lista.Sort()
    End Sub

End Class

Public Class CurvaPADF
    Implements IComparable(Of CurvaPADF)
    Public duracion As Double = 0 'duración
    Public valorTR As Double = 0 'periodo de retorno
    Public valorCV As Double = 0 'coef varianza
    Public datosPA() As datoAPH
    ''' <summary>
    ''' Holds the index of the last point, not the number of points: it is -1 while empty and 0
    ''' after the first addValor.
    ''' </summary>
    Private elementos As Integer = -1
    Public Enum Fila As Integer
        Area = 0 'area iterada
        Precipitacion = 1 'altura de precip
        Isoyeta = 2 ' valor real de la isoyeta APH
        desviacion = 3 'valor de desviacion
    End Enum
    Public Structure datoAPH
        Dim area As Double
        Dim precipitacion As Double
        Dim isoyeta As Double
        Dim desviacion As Double
    End Structure
    Private Class APHComparer

        Implements IComparer

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare

            'We just want to compare the points by area
            Dim point1 As datoAPH = CType(x, datoAPH)
            Dim point2 As datoAPH = CType(y, datoAPH)

            If point1.area > point2.area Then
                Return 1

            ElseIf point1.area < point2.area Then
                Return -1

            Else
                Return 0

            End If

        End Function

    End Class

    ''' <summary>
    ''' Interpolates the chosen column linearly against area. The search relies on points ascending
    ''' in area, which corrigeCurva ensures by sorting them. Example: with areas 0 and 10, values
    ''' 100 and 80, and Area 5, the result is 100 + (80 - 100) / 10 * 5 = 90.
    ''' </summary>
    Public Function Interpola(ByVal Area As Double, ByVal fila As Fila)
        If Me.datosPA(0).isoyeta = 0 Then
            Me.corrigeCurva()

        End If


        '********** RESUMEN DE PROCESO*****************
        '    2) Interpolamos en la curva para calcular los valores en función del área:

        If Area < getValor(Fila.Area, 0) Then
            ' An area below the first point takes the first point's value, and an area at or
            ' beyond the last point takes the last point's value.
            Return getValor(fila, 0)
        ElseIf Area >= getValor(Fila.Area, Me.Count) Then
            Return getValor(fila, Me.Count)
        Else
            ' The first index whose area reaches Area brackets it together with index - 1. Because
            ' Area lies between the first and last areas here, such an index exists.
            For index As Integer = 1 To Me.Count
                If getValor(Fila.Area, index) >= Area Then
                    Dim areaBaja As Double = getValor(Fila.Area, index - 1)
                    Dim areaAlta As Double = getValor(Fila.Area, index)
                    Dim isoABaja As Double = getValor(fila, index - 1)
                    Dim isoAAlta = getValor(fila, index)
                    Return isoABaja + (isoAAlta - isoABaja) / (areaAlta - areaBaja) * (Area - areaBaja)
                End If
            Next
            Throw New Exception("Algo anda mal Interpola Curva")
        End If

    End Function

    Public Sub corrigeCurva()

        ' Sorting by area first means each isoyeta is computed from its lower-area neighbour.
        Array.Sort(datosPA, New APHComparer())
        'Asigna un valor cero a la Isoyeta al del Area tomado como cero. 
        'Por tanto Isoyeta(1)=precip(1)
        Me.setValor(Fila.Isoyeta, 0, Me.getValor(Fila.Precipitacion, 0))
        'Para el resto de isoyetas aplica un promedio proporcional entre areas:
        For ar As Integer = 1 To Me.Count
            Dim Iso As Double
            ' Picks the isoyeta so that the mean of the two bounding isoyetas times the area band
            ' equals the change in area times precipitation. Example: with areas 0 and 10,
            ' precipitation 50 and 40, and a previous isoyeta of 50, this gives 2 * (400 - 0) / 10
            ' - 50 = 30.
            Iso = 2 * (Me.getValor(Fila.Area, ar) * Me.getValor(Fila.Precipitacion, ar) - Me.getValor(Fila.Area, ar - 1) * Me.getValor(Fila.Precipitacion, ar - 1)) / (Me.getValor(Fila.Area, ar) - Me.getValor(Fila.Area, ar - 1)) - Me.getValor(Fila.Isoyeta, ar - 1)
            ' This clamp and the next one keep isoyetas from rising with area and from going below
            ' zero.
            If Iso > Me.getValor(Fila.Isoyeta, ar - 1) Then Iso = Me.getValor(Fila.Isoyeta, ar - 1)
            If Iso < 0 Then Iso = 0
            Me.setValor(Fila.Isoyeta, ar, Iso)
        Next

    End Sub

    Public Sub addValor(ByVal area As Double, ByVal precipitacion As Double, ByVal desviacion As Double)
        elementos += 1
        ' Lengthens the array by one slot while keeping the existing points. The new point's
        ' isoyeta stays 0 until corrigeCurva runs.
        ReDim Preserve Me.datosPA(elementos)
        Me.setValor(Fila.Area, elementos, area)
        Me.setValor(Fila.Precipitacion, elementos, precipitacion)
        Me.setValor(Fila.desviacion, elementos, desviacion)
    End Sub
    Public Function getValor(ByVal fila As Fila, ByVal index As Integer) As Double
        ' On an empty curve, every column reads as 0 instead of indexing an array that does not
        ' exist.
        If elementos = -1 Then Return 0
        Select Case fila
            Case Fila.Area
                Return datosPA(index).area
            Case Fila.Precipitacion
                Return datosPA(index).precipitacion
            Case Fila.Isoyeta
                Return datosPA(index).isoyeta
            Case Fila.desviacion
                Return datosPA(index).desviacion
        End Select

    End Function

    Public Sub setValor(ByVal fila As Fila, ByVal index As Integer, ByVal valor As Double)
        Select Case fila
            Case Fila.Area
                datosPA(index).area = valor
            Case Fila.Precipitacion
                datosPA(index).precipitacion = valor
            Case Fila.Isoyeta
                datosPA(index).isoyeta = valor
            Case Fila.desviacion
                datosPA(index).desviacion = valor
        End Select
    End Sub
    ''' <returns>returns the max index value</returns>
    Public ReadOnly Property Count As Integer
        Get
            Return elementos
        End Get
    End Property

    ''' <summary>
    ''' Orders by duration first and then by return period. Curves equal in both compare as 0.
    ''' </summary>
    Public Function CompareTo(ByVal otro As CurvaPADF) As Integer Implements IComparable(Of CurvaPADF).CompareTo
        Dim diff As Double = Me.duracion - otro.duracion
        If diff = 0 Then
            Dim diff2 As Double = Me.valorTR - otro.valorTR
            If diff2 = 0 Then
                Return 0
            ElseIf diff2 > 0 Then
                Return 1
            ElseIf diff2 < 0 Then
                Return -1
            End If
        Else
            If diff > 0 Then
                Return 1
            Else
                Return -1
            End If
        End If
    End Function

End Class
