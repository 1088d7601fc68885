' Stand-in for the outside renderer Crisis.Graph2.GraficaERN and the colour scale
' ERN.FileTypes.ColorStructure: a plain drawing with System.Drawing, only the members the program
' calls.
Imports System.Drawing
Imports System.Windows.Forms
Imports Crisis.Geometry
Imports ERN.FileTypes

Namespace ERN.FileTypes

    ''' <summary>
    ''' Escala de colores de azul (valor bajo) a rojo (valor alto).
    ''' </summary>
    Public Class ColorStructure
        Private colores() As Color

        Public Shared Function DefaultStructure(ByVal n As Integer) As ColorStructure
            Dim cs As New ColorStructure
            ReDim cs.colores(n - 1)
            For k As Integer = 0 To n - 1
                Dim t As Double = k / Math.Max(n - 1, 1)
                cs.colores(k) = Color.FromArgb(CInt(255 * t), CInt(255 * (1 - Math.Abs(2 * t - 1))), CInt(255 * (1 - t)))
            Next
            Return cs
        End Function

        ''' <summary>
        ''' Color para una fraccion entre 0 y 1.
        ''' </summary>
        Friend Function ColorDe(ByVal fraccion As Double) As Color
            Dim k As Integer = CInt(Math.Max(0, Math.Min(1, fraccion)) * (colores.Length - 1))
            Return colores(k)
        End Function
    End Class

End Namespace

Namespace Crisis.Graph2

    Public Class GraficaERN
        Public BM As Bitmap
        Private caja As BoundingBox
        Private fondo As Color
        Private fuente As Font

        Public Sub New(ByVal caja As BoundingBox, ByVal ancho As Integer, ByVal alto As Integer, ByVal fondo As Color, ByVal fuente As Font)
            Me.caja = caja
            Me.fondo = fondo
            Me.fuente = fuente
            BM = New Bitmap(ancho, alto)
            ClearBM()
        End Sub

        Public Sub ClearBM()
            Using g As Graphics = Graphics.FromImage(BM)
                g.Clear(fondo)
            End Using
        End Sub

        Private Function Pixel(ByVal x As Double, ByVal y As Double) As PointF
            Return New PointF(CSng((x - caja.Xmin) / (caja.Xmax - caja.Xmin) * BM.Width), CSng((caja.Ymax - y) / (caja.Ymax - caja.Ymin) * BM.Height))
        End Function

        ''' <summary>
        ''' Pinta cada nodo de la malla con valor mayor que umbral como una celda del color de su valor.
        ''' </summary>
        Public Sub DibujaGRN(ByVal malla As ModGRN, ByVal colores As ColorStructure, ByVal umbral As Double)
            Dim h As GridHeader = malla.Header
            Using g As Graphics = Graphics.FromImage(BM)
                For i As Integer = 1 To malla.Nx
                    For j As Integer = 1 To malla.Ny
                        Dim z As Double = malla.GetZ(i, j)
                        If z > umbral Then
                            Dim p As PointType = malla.GetCoordinates(i, j)
                            Dim a As PointF = Pixel(p.x - h.Dx / 2, p.y + h.Dy / 2)
                            Dim b As PointF = Pixel(p.x + h.Dx / 2, p.y - h.Dy / 2)
                            Dim fraccion As Double = 1
                            If h.Zhi > h.Zlo Then fraccion = (z - h.Zlo) / (h.Zhi - h.Zlo)
                            Using br As New SolidBrush(colores.ColorDe(fraccion))
                                g.FillRectangle(br, a.X, a.Y, b.X - a.X + 1, b.Y - a.Y + 1)
                            End Using
                        End If
                    Next
                Next
            End Using
        End Sub

        Public Sub DibujaShape(ByVal shp As Shape, ByVal lapiz As Pen)
            Using g As Graphics = Graphics.FromImage(BM)
                For Each geo As NetTopologySuite.Geometries.Geometry In shp.Geometria
                    For k As Integer = 0 To geo.NumGeometries - 1
                        Dim pol As NetTopologySuite.Geometries.Polygon = TryCast(geo.GetGeometryN(k), NetTopologySuite.Geometries.Polygon)
                        If pol Is Nothing Then Continue For
                        Dim anillos As New List(Of NetTopologySuite.Geometries.LineString) From {pol.ExteriorRing}
                        anillos.AddRange(pol.InteriorRings)
                        For Each anillo As NetTopologySuite.Geometries.LineString In anillos
                            g.DrawPolygon(lapiz, anillo.Coordinates.Select(Function(c) Pixel(c.X, c.Y)).ToArray())
                        Next
                    Next
                Next
            End Using
        End Sub

        Public Sub DibujaAPictureBox(ByVal pb As PictureBox)
            Using g As Graphics = pb.CreateGraphics()
                g.DrawImage(BM, 0, 0)
            End Using
        End Sub
    End Class

End Namespace
