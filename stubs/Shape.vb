' Stand-in for the outside library ERN.FileTypes (shapefile part): only the members the program
' calls. Reading, area and point-in-polygon hand on to NetTopologySuite.IO.Esri.Shapefile.
Imports Crisis.Geometry
Imports NetTopologySuite.Geometries

Namespace ERN.FileTypes

    Public Module Enumeraciones
        Public Enum TipoVariable
            Parametro
            Media
            Shapefile
        End Enum
        Public Enum TipoAmenaza
            Lluvia
        End Enum
        Public Enum TipoDistribucion
            Ninguna
        End Enum
    End Module

    Public Enum TipoInterpolacion
        Bilineal
    End Enum

    ''' <summary>
    ''' Un shapefile leido completo a memoria.
    ''' </summary>
    Public Class Shape
        Private geometrias() As Geometry = {}
        Private tipo As Integer

        Public Sub OpenRead(ByVal archivo As String)
            geometrias = NetTopologySuite.IO.Esri.Shapefile.ReadAllGeometries(archivo)
            tipo = CInt(NetTopologySuite.IO.Esri.Shapefile.GetShapeType(archivo))
        End Sub

        ''' <summary>
        ''' Tipo de shape del archivo: 5 es poligono.
        ''' </summary>
        Public ReadOnly Property ShapeType As Integer
            Get
                Return tipo
            End Get
        End Property

        Friend ReadOnly Property Geometria As Geometry()
            Get
                Return geometrias
            End Get
        End Property

        ''' <summary>
        ''' Area de la parte indicada del shape indicado, en km2 si enKm2, si no en grados cuadrados.
        ''' </summary>
        Public Function Area(ByVal indice As Integer, ByVal parte As Integer, ByVal enKm2 As Boolean) As Double
            Dim g As Geometry = geometrias(indice).GetGeometryN(parte)
            If Not enKm2 Then Return g.Area
            Dim c As Coordinate = g.Centroid.Coordinate
            ' Grados a km en la latitud del centroide.
            Dim kmGrado As Double = Math.PI / 180 * 6371.0
            Return g.Area * kmGrado * kmGrado * Math.Cos(c.Y * Math.PI / 180)
        End Function

        Public ReadOnly Property Bounds As BoundingBox
            Get
                Dim e As New Envelope()
                For Each g As Geometry In geometrias
                    e.ExpandToInclude(g.EnvelopeInternal)
                Next
                Return New BoundingBox(e.MinX, e.MaxX, e.MinY, e.MaxY)
            End Get
        End Property

        Public Function InsideShape(ByVal p As PointType) As Boolean
            Dim punto As New Point(p.x, p.y)
            For Each g As Geometry In geometrias
                If g.Covers(punto) Then Return True
            Next
            Return False
        End Function
    End Class

End Namespace
