''' <summary>
''' Holds program-wide fixed values: a shapefile base name with its extensions, return periods,
''' caption strings, one shared path string and help topic ids, all reached through the class names
''' without creating instances.
''' </summary>
Public Class Constantes
    Public Const archivoShape As String = "Shape"
    ''' <summary>
    ''' The three extensions are a shapefile's geometry, index and attribute files; this array stays
    ''' writable, unlike the Const fields.
    ''' </summary>
    Public Shared extShape() As String = {".shp", ".shx", ".dbf"}
    ''' <summary>
    ''' Every entry is above 1, because CalcularValorFuncion returns 0 for a TR of 1 or less.
    ''' </summary>
    Public Shared TR() As Integer = {2, 3, 5, 10, 15, 20, 25, 50, 100}
    Public Const GyContinuar As String = "Guardar y Continuar"
    Public Const Continuar As String = "Continuar"
End Class

Public Class varGlobales
    ''' <summary>
    ''' Shared and writable, so every reader across the program sees the last value assigned.
    ''' </summary>
    Public Shared rutaCuenca As String = ""
End Class

''' <summary>
''' Help topic ids, numbered consecutively from 1000.
''' </summary>
Public Class MyHeaderFile
    Public Const Uso As Integer = 1000
    Public Const Intro As Integer = 1001
    Public Const Capra As Integer = 1002
    Public Const Links As Integer = 1003
    Public Const Quien As Integer = 1004
    Public Const Evaluacion As Integer = 1005
    Public Const Analisis As Integer = 1006
    Public Const ModelosEstadisticos As Integer = 1007
    Public Const Modelacion As Integer = 1008
    Public Const ModelacionHidraulica As Integer = 1009
    Public Const Modelos As Integer = 1010
    Public Const ModelosHerramientas As Integer = 1011
    Public Const ModeloAnalitico As Integer = 1012
    Public Const ModeloEspecifico As Integer = 1013
    Public Const InformacionReq As Integer = 1014
    Public Const EstimacionCV As Integer = 1015
End Class
