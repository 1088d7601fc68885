' Extends Crisis.Geometry.PointType as a planar location whose z is set to 0 by every constructor.
' GetCuadrante classifies the direction of another point as seen from this one.
Imports Crisis.Geometry

Public Class Ubicacion
    Inherits Crisis.Geometry.PointType


    Sub New()
        Me.x = 0
        Me.y = 0
        Me.z = 0
    End Sub

    Sub New(ByVal x As Double, ByVal y As Double)
        Me.x = x
        Me.y = y
        Me.z = 0
    End Sub

    Sub New(ByVal x As String, ByVal y As String)
        Try
            ' The strings are converted implicitly; if either conversion fails, both coordinates
            ' fall back to 0.
            Me.x = x
            Me.y = y
        Catch ex As Exception
            Me.x = 0
            Me.y = 0
        End Try
        Me.z = 0
    End Sub

    Public Sub New(ByVal p As PointType)
        x = p.x
        y = p.y
        z = 0
    End Sub

    Public Function GetCuadrante(ByVal punto2 As Ubicacion) As Integer
        Dim dY As Double = punto2.y - y
        Dim dX As Double = punto2.x - x
        Dim i As Integer = 0

        ' Example: from (0,0), the point (3,-2) gives 4. An equal y returns 0, and an equal x
        ' falls in quadrant 2 or 3.
        If dY > 0 Then  '           2|1
            If dX > 0 Then          ' -----
                i = 1               ' 3|4
            Else
                i = 2
            End If
        ElseIf dY < 0 Then
            If dX > 0 Then
                i = 4
            Else
                i = 3
            End If
        End If
        Return i
    End Function

    Public Function toPointType() As Crisis.Geometry.PointType
        Return New Crisis.Geometry.PointType(Me.x, Me.y, Me.z)
    End Function

End Class
