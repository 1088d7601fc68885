''' <summary>
''' Orders Registro objects by precipitation, ascending unless built with False. The difference is
''' scaled by 100 before it becomes an Integer, so 2.3 against 2.25 gives 5 instead of 0.
''' </summary>
Public Class byPrecipitacion
    Implements System.Collections.IComparer

    Dim orden As Boolean

    Sub New()
        orden = True
    End Sub

    Sub New(ByVal orden As Boolean)
        Me.orden = orden
    End Sub

    Public Function Compare(ByVal reg1 As Object, ByVal reg2 As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim r1 As Registro = reg1
        Dim r2 As Registro = reg2
        If orden Then
            Return (r1.GetPrecipitacion - r2.GetPrecipitacion) * 100
        Else
            Return (r2.GetPrecipitacion - r1.GetPrecipitacion) * 100
        End If
    End Function

End Class
