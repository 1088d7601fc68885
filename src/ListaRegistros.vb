''' <summary>
''' Stores a year's Registro objects in insertion order and searches them by date. CollSort reorders
''' them by date or by precipitation through byFecha or byPrecipitacion, ascending by default.
''' </summary>
Public Class ListaRegistros
    Private lista As ArrayList

    Sub New()
        lista = New ArrayList
    End Sub

    Public Sub Adiciona(ByVal reg As Registro)
        lista.Add(reg)
    End Sub

    Public Function GetItem(ByVal index As Integer) As Registro
        If index >= lista.Count Then
            Throw New IndexOutOfRangeException
        End If
        Return lista.Item(index)
    End Function

    Public Function GetCount() As Integer
        Return lista.Count
    End Function

    Public Function BuscarxFecha(ByVal fecha As Date) As Registro
        Dim Registro As New Registro(fecha, 0)
        Dim reg As Registro
        For i As Integer = 0 To lista.Count - 1
            reg = lista.Item(i)
            Dim Comparada As Integer = Registro.CompareFecha(reg)
            ' A result of -1 means the sought date comes before this record, so the scan stops
            ' early; matches are found only when the list is in ascending date order.
            If Comparada = -1 Then
                Return Registro
            ElseIf Comparada = 0 Then
                Return reg
            End If
        Next
        ' A missing date yields a fresh record with precipitation 0, never Nothing.
        Return Registro
    End Function

    Public Sub CollSort()
        CollSort(True, True)
    End Sub

    Public Sub CollSort(ByVal byDate As Boolean)
        CollSort(byDate, True)
    End Sub

    Public Sub CollSort(ByVal byDate As Boolean, ByVal AZ As Boolean)
        If byDate Then
            lista.Sort(New byFecha(AZ))
        Else
            lista.Sort(New byPrecipitacion(AZ))
        End If
    End Sub
End Class
