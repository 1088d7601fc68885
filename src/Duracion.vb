' Holds one duration value with the yearly precipitation values gathered for it and the frequency
' function fitted to them. Cuenca adds values through AgregarPrecipxDuracion, fits a function over
' GetPrecipxDuracion and stores it with setfuncion. Instances sort by duration value.
Imports ERN.FileTypes

Public Class Duracion
    Implements IComparable

    Private duracion As Double = 0.0
    ''' <summary>
    ''' Stays Nothing until setfuncion is called, so GetFuncion before fitting returns Nothing.
    ''' </summary>
    Private funcion As IFuncion
    Private precipEstacion As New ArrayList()

    Public Sub New()
        duracion = 0.0#
    End Sub
    Public Sub New(ByVal duracion As Double)
        Me.duracion = duracion
    End Sub
    Public Sub SetDuracion(ByVal duracion As Double)
        Me.duracion = duracion
    End Sub
    Public Function GetDuracion() As Double
        Return duracion
    End Function
    Public Sub setfuncion(ByVal f As IFuncion)
        funcion = f
    End Sub
    Public Function GetFuncion() As IFuncion
        Return funcion
    End Function
    ''' <summary>
    ''' Returns the live list, not a copy, so anything added through it goes into this Duracion.
    ''' </summary>
    Public Function GetPrecipxDuracion() As ArrayList
        Return precipEstacion
    End Function
    Public Sub AgregarPrecipxDuracion(ByVal precip As PrecipxVentana)
        precipEstacion.Add(precip)
    End Sub
    Public Sub AgregarPrecipxDuracion(ByVal anio As Integer, ByVal prof As Double)
        precipEstacion.Add(New PrecipxVentana(anio, prof))
    End Sub
    ''' <summary>
    ''' Any argument that is not a Duracion, Nothing included, raises InvalidCastException instead
    ''' of being ordered.
    ''' </summary>
    Public Function CompareTo(ByVal o As Object) As Integer Implements System.IComparable.CompareTo
        If TypeOf o Is Duracion = False Then
            Throw New System.InvalidCastException("Se esperaba un Registro - Duración.")
        Else
            Dim duracion As Duracion
            duracion = CType(o, Duracion)
            Return ComparaDuracion(duracion)
        End If
    End Function

    Public Function ComparaDuracion(ByVal duracion As Duracion) As Integer
        Dim nDurTmp As Double = duracion.GetDuracion

        ' Example: 2.0 against 1.5 gives 1. If either value is NaN, no case matches and the result
        ' stays 0.
        Select Case Me.duracion
            Case nDurTmp
                ComparaDuracion = 0
            Case Is > nDurTmp
                ComparaDuracion = 1
            Case Is < nDurTmp
                ComparaDuracion = -1
        End Select
    End Function
End Class
