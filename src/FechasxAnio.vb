''' <summary>
''' Pairs a year with its list of dates. The list is kept as passed, so the caller and this object
''' share it.
''' </summary>
Public Class FechasxAnio
    Private anio As Integer
    Private fechas As New ArrayList
    Public Sub New(ByVal anio As Integer, ByVal fechas As ArrayList)
        Me.anio = anio
        Me.fechas = fechas
    End Sub
    Public Function GetAnio() As Integer
        Return anio
    End Function
    Public Function GetFechas() As ArrayList
        Return fechas
    End Function
End Class
