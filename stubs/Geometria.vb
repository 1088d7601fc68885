' Stand-in for the outside library Crisis.Geometry: only the members the program calls.
' Coordinates are geographic: x longitude, y latitude, in degrees.
Namespace Crisis.Geometry

    Public Class PointType
        Public x As Double
        Public y As Double
        Public z As Double

        ' Radio medio de la Tierra en kilometros.
        Private Const RadioTierra As Double = 6371.0

        Public Sub New()
        End Sub

        Public Sub New(ByVal x As Double, ByVal y As Double, ByVal z As Double)
            Me.x = x
            Me.y = y
            Me.z = z
        End Sub

        ''' <summary>
        ''' Vector en kilometros desde p hasta este punto (x hacia el este, y hacia el norte).
        ''' </summary>
        Public Function KiloNormaliza(ByVal p As PointType) As PointType
            Dim latMedia As Double = (y + p.y) / 2 * Math.PI / 180
            Dim dx As Double = (x - p.x) * Math.PI / 180 * RadioTierra * Math.Cos(latMedia)
            Dim dy As Double = (y - p.y) * Math.PI / 180 * RadioTierra
            Return New PointType(dx, dy, 0)
        End Function

        Public ReadOnly Property Magnitud As Double
            Get
                Return Math.Sqrt(x * x + y * y + z * z)
            End Get
        End Property

        ''' <summary>
        ''' Area en km2 de la elipse centrada en c, con eje mayor K veces el menor y girada ang
        ''' radianes, que pasa por este punto.
        ''' </summary>
        Public Function AreaElipse(ByVal c As PointType, ByVal K As Double, ByVal ang As Double) As Double
            Dim d As PointType = KiloNormaliza(c)
            ' Coordenadas sobre los ejes de la elipse: u sobre el eje mayor, v sobre el menor.
            Dim u As Double = d.x * Math.Cos(ang) + d.y * Math.Sin(ang)
            Dim v As Double = -d.x * Math.Sin(ang) + d.y * Math.Cos(ang)
            Dim b2 As Double = (u / K) ^ 2 + v ^ 2
            Return Math.PI * K * b2
        End Function
    End Class

    Public Class BoundingBox
        Public Xmin As Double
        Public Xmax As Double
        Public Ymin As Double
        Public Ymax As Double

        Public Sub New()
        End Sub

        Public Sub New(ByVal Xmin As Double, ByVal Xmax As Double, ByVal Ymin As Double, ByVal Ymax As Double)
            Me.Xmin = Xmin
            Me.Xmax = Xmax
            Me.Ymin = Ymin
            Me.Ymax = Ymax
        End Sub

        ''' <summary>
        ''' La misma caja, ensanchada en x o en y alrededor de su centro hasta la proporcion w:h.
        ''' </summary>
        Public Function AjustaZoom(ByVal w As Double, ByVal h As Double) As BoundingBox
            Dim ancho As Double = Xmax - Xmin
            Dim alto As Double = Ymax - Ymin
            Dim cx As Double = (Xmin + Xmax) / 2
            Dim cy As Double = (Ymin + Ymax) / 2
            If ancho * h < alto * w Then
                ancho = alto * w / h
            Else
                alto = ancho * h / w
            End If
            Return New BoundingBox(cx - ancho / 2, cx + ancho / 2, cy - alto / 2, cy + alto / 2)
        End Function
    End Class

End Namespace
