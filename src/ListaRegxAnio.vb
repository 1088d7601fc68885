''' <summary>
''' Holds one RegxAnio per year, found by a linear search with compareAnio. FindRxA throws
''' NullReferenceException for an absent year, and every lookup goes through it. Callers therefore
''' either catch that exception or add the year with Nuevo first, and chkExist turns the exception
''' into False.
''' </summary>
Public Class ListaRegxAnio
    Private lista As ArrayList

    Sub New()
        lista = New ArrayList
    End Sub

    ''' <summary>
    ''' Adding a year that is already present is ignored, so the same year never appears twice.
    ''' </summary>
    Public Sub Nuevo(ByVal anio As Integer)
        If (Not chkExist(anio)) Then
            lista.Add(New RegxAnio(anio))
        End If
    End Sub

    Public Sub Nuevo(ByVal reg As RegxAnio)
        If (Not chkExist(reg.GetAnio)) Then
            lista.Add(reg)
        End If
    End Sub

    Public Function chkExist(ByVal anio As Integer) As Boolean
        Try
            Dim x As ListaRegistros
            x = GetListaRegistros(anio)
            If Not x Is Nothing Then
                Return True
            End If
        Catch ex As NullReferenceException
            Return False
        End Try

    End Function

    Public Sub Adiciona(ByVal anio As Integer, ByVal reg As Registro)
        FindItem(anio).Adiciona(reg)
    End Sub

    Public Function GetRegistro(ByVal fecha As Date) As Registro
        Dim anio As Integer = fecha.Year
        ' Years below 1900 get 1900 added, so 95 becomes 1995; later years pass unchanged.
        If anio < 1900 Then
            anio += 1900
        End If

        Return GetRegistro(anio, fecha)
    End Function

    Public Function GetRegistro(ByVal anio As Integer, ByVal fecha As Date) As Registro
        ' If the year exists but the date does not, BuscarxFecha returns its zero record; if the
        ' year is missing, an exception is thrown.
        Return GetListaRegistros(anio).BuscarxFecha(fecha)
    End Function

    ''' <summary>
    ''' Indexes straight into the ArrayList, so an out-of-range position throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public Function GetItem(ByVal index As Integer) As RegxAnio
        Return lista.Item(index)
    End Function

    Public Function GetListaRegistros(ByVal anio As Integer) As ListaRegistros
        Return FindItem(anio).GetListaRegistros
    End Function

    Public Function GetCount() As Integer
        Return lista.Count
    End Function

    Public Function FindItem(ByVal anio As Integer) As RegxAnio
        Return lista.Item(FindRxA(anio))
    End Function

    Public Function FindRxA(ByVal anio As Integer) As Integer
        Dim RxA As RegxAnio
        For i As Integer = 0 To lista.Count - 1
            RxA = lista.Item(i)
            If RxA.compareAnio(anio) = 0 Then
                Return i
            End If
        Next
        Throw New System.NullReferenceException
    End Function
End Class
