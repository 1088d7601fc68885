''' <summary>
''' One dated precipitation value. Its IComparable order, like CompareFecha, uses the date only, so
''' a default ArrayList.Sort puts records in the same chronological order as byFecha ascending.
''' ComparePrecipitacion gives the order by value and returns -1, 0 or 1.
''' </summary>
Public Class Registro
    Implements IComparable

    Private fecha As Date
    Private precipitacion As Double  'Precipitación medida en milímetros

    Sub New(ByVal fecha As Date, ByVal precipitacion As Double)
        Me.fecha = fecha
        Me.precipitacion = precipitacion
    End Sub

    Public Sub SetFecha(ByVal fecha As Date)
        Me.fecha = fecha
    End Sub

    Public Function GetFecha() As Date
        Return fecha
    End Function

    Public Sub SetPrecipitacion(ByVal precipitacion As Double)
        Me.precipitacion = precipitacion
    End Sub

    Public Function GetPrecipitacion() As Double
        Return precipitacion
    End Function

    ''' <summary>
    ''' Copies both values from reg, so later changes to reg do not affect this record.
    ''' </summary>
    Public Sub SetRegistro(ByVal reg As Registro)
        fecha = reg.GetFecha
        precipitacion = reg.GetPrecipitacion
    End Sub

    Public Sub SetRegistro(ByVal fecha As DateTime, ByVal precipitacion As Double)
        Me.fecha = fecha
        Me.precipitacion = precipitacion
    End Sub

    Public Function CompareFecha(ByVal reg2 As Registro) As Integer
        ' Reads reg2's private field directly, which Visual Basic allows within the same class.
        Return fecha.CompareTo(reg2.fecha)
    End Function

    Public Function ComparePrecipitacion(ByVal reg2 As Registro) As Integer
        Dim PrecipVentana As Double = reg2.GetPrecipitacion
        Dim PrecipTemp As Double = Me.precipitacion
        ' With a NaN on either side, no branch matches and 0, the Integer default, is returned.
        If PrecipTemp = PrecipVentana Then
            Return 0
        ElseIf PrecipTemp > PrecipVentana Then
            Return 1
        ElseIf PrecipTemp < PrecipVentana Then
            Return -1
        End If
    End Function

    Public Function CompareTo(ByVal o As Object) As Integer Implements System.IComparable.CompareTo
        If TypeOf o Is Registro Then
            Return fecha.CompareTo(CType(o, Registro).GetFecha)
        Else
            Throw New InvalidCastException("Se esperaba un Registro")
        End If
    End Function

End Class
