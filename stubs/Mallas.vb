' Stand-in for the outside library ERN.FileTypes (grids): only the members the program calls.
' A grid is Nx by Ny nodes with 1-based indices, the first and last nodes on the box edges; files
' are Surfer ASCII grids (DSAA).
Imports System.Globalization
Imports System.IO
Imports Crisis.Geometry

Namespace ERN.FileTypes

    Public Class GridHeader
        Public Nx As Integer
        Public Ny As Integer
        Public Xlo As Double
        Public Xhi As Double
        Public Ylo As Double
        Public Yhi As Double
        Public Zlo As Double
        Public Zhi As Double

        Public Sub FillGridHeader(ByVal Nx As Integer, ByVal Ny As Integer, ByVal Xlo As Double, ByVal Xhi As Double, ByVal Ylo As Double, ByVal Yhi As Double, ByVal Zlo As Double, ByVal Zhi As Double)
            Me.Nx = Nx
            Me.Ny = Ny
            Me.Xlo = Xlo
            Me.Xhi = Xhi
            Me.Ylo = Ylo
            Me.Yhi = Yhi
            Me.Zlo = Zlo
            Me.Zhi = Zhi
        End Sub

        ''' <summary>
        ''' Distancia en grados entre dos columnas de nodos.
        ''' </summary>
        Public ReadOnly Property Dx As Double
            Get
                If Nx < 2 Then Return 0
                Return (Xhi - Xlo) / (Nx - 1)
            End Get
        End Property

        ''' <summary>
        ''' Distancia en grados entre dos filas de nodos.
        ''' </summary>
        Friend ReadOnly Property Dy As Double
            Get
                If Ny < 2 Then Return 0
                Return (Yhi - Ylo) / (Ny - 1)
            End Get
        End Property

        Public ReadOnly Property AnchoEnMetros As Double
            Get
                Dim yMedio As Double = (Ylo + Yhi) / 2
                Return New PointType(Xhi, yMedio, 0).KiloNormaliza(New PointType(Xlo, yMedio, 0)).Magnitud * 1000
            End Get
        End Property

        Public ReadOnly Property AltoEnMetros As Double
            Get
                Return New PointType(Xlo, Yhi, 0).KiloNormaliza(New PointType(Xlo, Ylo, 0)).Magnitud * 1000
            End Get
        End Property
    End Class

    Public Class ModGRN
        Private tipo As Enumeraciones.TipoVariable
        Private h As New GridHeader
        Private z(,) As Double

        Public Sub New(ByVal tipo As Enumeraciones.TipoVariable)
            Me.tipo = tipo
        End Sub

        ''' <summary>
        ''' Malla en ceros; el rango de z queda vacio mientras Zlo sea mayor que Zhi.
        ''' </summary>
        Public Sub New(ByVal tipo As Enumeraciones.TipoVariable, ByVal Nx As Integer, ByVal Ny As Integer, ByVal Xlo As Double, ByVal Xhi As Double, ByVal Ylo As Double, ByVal Yhi As Double, ByVal Zlo As Double, ByVal Zhi As Double)
            Me.tipo = tipo
            h.FillGridHeader(Nx, Ny, Xlo, Xhi, Ylo, Yhi, Zlo, Zhi)
            ReDim z(Nx, Ny)
        End Sub

        Public ReadOnly Property Nx As Integer
            Get
                Return h.Nx
            End Get
        End Property

        Public ReadOnly Property Ny As Integer
            Get
                Return h.Ny
            End Get
        End Property

        Friend ReadOnly Property Header As GridHeader
            Get
                Return h
            End Get
        End Property

        Public Function GetCoordinates(ByVal i As Integer, ByVal j As Integer) As PointType
            Return New PointType(h.Xlo + (i - 1) * h.Dx, h.Ylo + (j - 1) * h.Dy, GetZ(i, j))
        End Function

        Public Function GetZ(ByVal i As Integer, ByVal j As Integer) As Double
            Return z(i, j)
        End Function

        Public Sub SetZValue(ByVal i As Integer, ByVal j As Integer, ByVal valor As Double)
            z(i, j) = valor
            If valor < h.Zlo Then h.Zlo = valor
            If valor > h.Zhi Then h.Zhi = valor
        End Sub

        Public Sub SetZhi(ByVal valor As Double)
            h.Zhi = valor
        End Sub

        Public Sub SetZlo(ByVal valor As Double)
            h.Zlo = valor
        End Sub

        ''' <summary>
        ''' Valor en el punto p, interpolado entre los cuatro nodos que lo rodean; fuera de la malla
        ''' toma el borde mas cercano.
        ''' </summary>
        Public Function GetZValue(ByVal p As PointType, ByVal interpolacion As TipoInterpolacion) As Double
            Dim fx As Double = Posicion(p.x, h.Xlo, h.Xhi, h.Nx)
            Dim fy As Double = Posicion(p.y, h.Ylo, h.Yhi, h.Ny)
            Dim i As Integer = Math.Min(CInt(Math.Floor(fx)), Math.Max(h.Nx - 1, 1))
            Dim j As Integer = Math.Min(CInt(Math.Floor(fy)), Math.Max(h.Ny - 1, 1))
            Dim i2 As Integer = Math.Min(i + 1, h.Nx)
            Dim j2 As Integer = Math.Min(j + 1, h.Ny)
            Dim tx As Double = fx - i
            Dim ty As Double = fy - j
            Dim abajo As Double = z(i, j) * (1 - tx) + z(i2, j) * tx
            Dim arriba As Double = z(i, j2) * (1 - tx) + z(i2, j2) * tx
            Return abajo * (1 - ty) + arriba * ty
        End Function

        ' Indice fraccionario (desde 1) de la coordenada v, recortado a la malla.
        Private Shared Function Posicion(ByVal v As Double, ByVal lo As Double, ByVal hi As Double, ByVal n As Integer) As Double
            If n < 2 OrElse hi <= lo Then Return 1
            Return Math.Max(1, Math.Min(n, 1 + (v - lo) / (hi - lo) * (n - 1)))
        End Function

        Public Sub WriteGRNToFile(ByVal archivo As String)
            Using sw As New StreamWriter(archivo, False)
                Escribe(sw)
            End Using
        End Sub

        Friend Sub Escribe(ByVal sw As TextWriter)
            Dim ci As CultureInfo = CultureInfo.InvariantCulture
            sw.WriteLine("DSAA")
            sw.WriteLine(String.Format(ci, "{0} {1}", h.Nx, h.Ny))
            sw.WriteLine(String.Format(ci, "{0:R} {1:R}", h.Xlo, h.Xhi))
            sw.WriteLine(String.Format(ci, "{0:R} {1:R}", h.Ylo, h.Yhi))
            Dim zmin As Double = Double.MaxValue, zmax As Double = Double.MinValue
            For j As Integer = 1 To h.Ny
                For i As Integer = 1 To h.Nx
                    zmin = Math.Min(zmin, z(i, j))
                    zmax = Math.Max(zmax, z(i, j))
                Next
            Next
            sw.WriteLine(String.Format(ci, "{0:R} {1:R}", zmin, zmax))
            For j As Integer = 1 To h.Ny
                Dim fila(h.Nx - 1) As String
                For i As Integer = 1 To h.Nx
                    fila(i - 1) = z(i, j).ToString("R", ci)
                Next
                sw.WriteLine(String.Join(" ", fila))
            Next
        End Sub

        Public Sub ReadGRNFromFile(ByVal archivo As String)
            Dim ci As CultureInfo = CultureInfo.InvariantCulture
            Dim v() As String = File.ReadAllText(archivo).Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            If v(0) <> "DSAA" Then Throw New InvalidDataException("No es una malla DSAA: " & archivo)
            h.FillGridHeader(CInt(v(1)), CInt(v(2)), Double.Parse(v(3), ci), Double.Parse(v(4), ci), Double.Parse(v(5), ci), Double.Parse(v(6), ci), Double.Parse(v(7), ci), Double.Parse(v(8), ci))
            ReDim z(h.Nx, h.Ny)
            Dim k As Integer = 9
            For j As Integer = 1 To h.Ny
                For i As Integer = 1 To h.Nx
                    z(i, j) = Double.Parse(v(k), ci)
                    k += 1
                Next
            Next
        End Sub
    End Class

End Namespace
