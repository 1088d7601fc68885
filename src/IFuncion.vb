' Contract for fitting parameters from precipitation data, then computing a value and deviation
' for a given TR.
#Region "Imports"
#End Region

Public Interface IFuncion
    Sub CalcularParametrosFuncion(ByVal duraciones() As PrecipxVentana)
    Sub CalcularParametrosFuncion(ByVal precipitacionesArray As ArrayList)
    Function CalcularValorFuncion(ByVal TR As Double) As Double
    Function getDesviacion(ByVal TR As Double, ByVal n As Double) As Double
End Interface
