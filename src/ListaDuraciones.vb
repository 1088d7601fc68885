''' <summary>
''' Keeps Duracion objects in an ArrayList and finds them by value. Adiciona looks for the entry
''' whose ComparaDuracion returns 0 for the given duration and hands it the PrecipxVentana, so that
''' duration must already have been added through Nuevo.
''' </summary>
Public Class ListaDuraciones
    Private lista As ArrayList

    Sub New()
        lista = New ArrayList
    End Sub

    Public Sub Nuevo(ByVal dur As Duracion)
        lista.Add(dur)
    End Sub

    Public Sub Nuevo(ByVal duracion As Double)
        lista.Add(New Duracion(duracion))
    End Sub

    Public Sub Adiciona(ByVal duracion As Double, ByVal precip As PrecipxVentana)
        BuscarxDuracion(duracion).AgregarPrecipxDuracion(precip)
    End Sub

    Public Function GetItem(ByVal index As Integer) As Duracion
        ' Only the upper bound is checked here; a negative index reaches ArrayList, which throws
        ' ArgumentOutOfRangeException.
        If index >= lista.Count Then
            Throw New IndexOutOfRangeException
        End If
        Return lista.Item(index)
    End Function

    Public Function GetCount() As Integer
        Return lista.Count
    End Function

    Public Function BuscarxDuracion(ByVal duracion As Double) As Duracion
        Dim dur As New Duracion(duracion)

        For i As Integer = 0 To lista.Count - 1
            Dim dur2 As Duracion
            dur2 = lista.Item(i)
            Dim Encontro As Boolean = (dur.ComparaDuracion(dur2) = 0)
            If Encontro Then
                Return dur2
            End If
        Next

        ' When nothing matches, this NullReferenceException is thrown, and Adiciona lets it
        ' propagate to its caller.
        Throw New System.NullReferenceException("No se encuentra el elemento buscado")
    End Function

    Public Sub CollSort()
        CollSort(True)
    End Sub

    Public Sub CollSort(ByVal AZ As Boolean)
        lista.Sort(New byDuracion(AZ))
    End Sub

End Class
