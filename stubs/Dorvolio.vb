' Stand-in for the outside library ERN.FileTypes (scenarios and the DORVOLIO file): only the
' members the program calls. The file is plain text: the metadata, then every scenario with its
' name, frequency and grids (DSAA blocks).
Imports System.Globalization
Imports System.IO

Namespace ERN.FileTypes

    Public Class EscenarioNormal
        Public mvarGrids(,) As ModGRN
        Public Frecuencia As Double
        Public Nombre As String

        ''' <summary>
        ''' nFilas por nColumnas mallas, con indices desde 1.
        ''' </summary>
        Public Sub New(ByVal nFilas As Integer, ByVal nColumnas As Integer, ByVal frecuencia As Double, ByVal nombre As String)
            ReDim mvarGrids(nFilas, nColumnas)
            Me.Frecuencia = frecuencia
            Me.Nombre = nombre
        End Sub
    End Class

    Public Class DORVOLIONormal
        Private amenaza As Enumeraciones.TipoAmenaza
        Private nFilas As Integer
        Private nColumnas As Integer
        Private distribucion As Enumeraciones.TipoDistribucion
        Private tipoVariable As Enumeraciones.TipoVariable
        Private metadatos As Global.ERN.MetadatosCAPRA.MetaDatosCAPRA
        Private sw As StreamWriter

        Public Sub New(ByVal amenaza As Enumeraciones.TipoAmenaza, ByVal nFilas As Integer, ByVal nColumnas As Integer, ByVal distribucion As Enumeraciones.TipoDistribucion, ByVal tipoVariable As Enumeraciones.TipoVariable, ByVal metadatos As Global.ERN.MetadatosCAPRA.MetaDatosCAPRA)
            Me.amenaza = amenaza
            Me.nFilas = nFilas
            Me.nColumnas = nColumnas
            Me.distribucion = distribucion
            Me.tipoVariable = tipoVariable
            Me.metadatos = metadatos
        End Sub

        Public Sub OpenWrite(ByVal archivo As String)
            sw = New StreamWriter(archivo, False)
            sw.WriteLine("DORVOLIO")
            sw.WriteLine("Amenaza: " & amenaza.ToString)
            sw.WriteLine("Mallas: " & nFilas & " " & nColumnas)
            sw.WriteLine("Distribucion: " & distribucion.ToString)
            sw.WriteLine("Variable: " & tipoVariable.ToString)
            sw.WriteLine("[Metadatos]")
            sw.WriteLine(metadatos.Texto)
        End Sub

        Public Sub AddScenario(ByVal escenario As EscenarioNormal)
            sw.WriteLine("[Escenario]")
            sw.WriteLine("Nombre: " & escenario.Nombre)
            sw.WriteLine("Frecuencia: " & escenario.Frecuencia.ToString("R", CultureInfo.InvariantCulture))
            For i As Integer = 1 To nFilas
                For j As Integer = 1 To nColumnas
                    sw.WriteLine("Malla: " & i & " " & j)
                    escenario.mvarGrids(i, j).Escribe(sw)
                Next
            Next
        End Sub

        Public Sub Close()
            sw.Close()
        End Sub
    End Class

End Namespace
