''' <summary>
''' One curvaTR point: a Duracion's value and its fitted precipitation.
''' </summary>
Public Class valoresCurvaPA
    Public area As Double
    Public precipitacion As Double
End Class
