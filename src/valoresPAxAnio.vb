''' <summary>
''' A year with its datosPA list, one item per area step.
''' </summary>
Public Class valoresPAxAnio
	Public anio  As Integer
	Public datosPA As ArrayList
End Class
