''' <summary>
''' Orders Duracion objects by GetDuracion, ascending unless built with False. The difference is
''' multiplied by 100 before conversion to Integer, so 1.5 against 1.25 yields 25 instead of
''' rounding to 0.
''' </summary>
Public Class byDuracion
    Implements System.Collections.IComparer

    Dim orden As Boolean

    Sub New()
        orden = True
    End Sub

    Sub New(ByVal orden As Boolean)
        Me.orden = orden
    End Sub

    Public Function Compare(ByVal obj1 As Object, ByVal obj2 As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim dur1 As Duracion = obj1
        Dim dur2 As Duracion = obj2
        If orden Then
            Return (dur1.GetDuracion - dur2.GetDuracion) * 100
        Else
            Return (dur2.GetDuracion - dur1.GetDuracion) * 100
        End If
    End Function

End Class
