Public Class Dato
    Implements IComparable

    Public ubicacion As Ubicacion
    Public valor As Double

    Public Sub New()
        ubicacion = New Ubicacion(0.0, 0.0)
        valor = 0.0
    End Sub

    Public Sub New(ByVal xy As Ubicacion, Optional ByVal valor As Double = 0.0)
        Me.ubicacion = xy
        Me.valor = valor
    End Sub

    Public Sub New(ByVal x As Double, ByVal y As Double, Optional ByVal valor As Double = 0.0)
        Me.ubicacion = New Ubicacion(x, y)
        Me.valor = valor
    End Sub

    Public Sub SetValor(ByVal valor As Double)
        Me.valor = valor
    End Sub

    Public Function GetValor() As Double
        Return Me.valor
    End Function

    Public Sub SetXY(ByVal xy As Ubicacion)
        Me.ubicacion = xy
    End Sub

    Public Sub SetXY(ByVal x As Double, ByVal y As Double)
        Me.ubicacion = New Ubicacion(x, y)
    End Sub

    Public Function GetXY() As Ubicacion
        Return Me.ubicacion
    End Function

    Public Function CompareTo(ByVal o As Object) As Integer Implements System.IComparable.CompareTo
        If Not TypeOf (o) Is Dato Then
            Throw New InvalidCastException("Se esperaba otro tipo de variable.")
        End If
        Return Me.ComparePrecipitacion(CType(o, Dato))
    End Function

    Public Function ComparePrecipitacion(ByVal dat As Dato) As Integer
        Dim resultado As Integer
        Dim precDato As Double = dat.GetValor
        Dim precThisDat As Double = Me.GetValor
        If (precThisDat = precDato) Then
            resultado = 0
        ElseIf (precThisDat > precDato) Then
            resultado = -1
        ElseIf (precThisDat < precDato) Then
            resultado = 1
        End If
        Return resultado
    End Function

End Class
