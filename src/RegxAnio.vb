''' <summary>
''' Groups the records of one year in a ListaRegistros and orders years through compareAnio, which
''' returns -1, 0 or 1. The two GetRegistro overloads are chosen by argument type: a Date searches
''' by date and yields a zero-precipitation record when the date is absent, and an Integer reads by
''' position and throws when it is past the end. Date searches stop early unless the list is in
''' ascending date order, which SortRegistros() with no arguments produces.
''' </summary>
Public Class RegxAnio
    Implements IComparable

    Private anio As Integer
    Private lista As ListaRegistros

    Public Sub New(ByVal anio As Integer)
        lista = New ListaRegistros
        Me.anio = anio
    End Sub

    Public Sub SetAnio(ByVal anio As Integer)
        Me.anio = anio
    End Sub

    Public Function GetAnio() As Integer
        Return anio
    End Function

    Public Sub Adiciona(ByVal reg As Registro)
        lista.Adiciona(reg)
    End Sub

    Public Function GetRegistro(ByVal fecha As Date) As Registro
        Return lista.BuscarxFecha(fecha)
    End Function

    Public Function GetRegistro(ByVal index As Integer) As Registro
        Return lista.GetItem(index)
    End Function

    Public Function GetListaRegistros() As ListaRegistros
        Return lista
    End Function

    Public Function GetRegCount() As Integer
        Return lista.GetCount
    End Function

    Public Sub SortRegistros()
        lista.CollSort()
    End Sub

    Public Sub SortRegistros(ByVal byDate As Boolean)
        lista.CollSort(byDate)
    End Sub

    Public Sub SortRegistros(ByVal byDate As Boolean, ByVal AZ As Boolean)
        lista.CollSort(byDate, AZ)
    End Sub

    Public Function CompareTo(ByVal o As Object) As Integer Implements System.IComparable.CompareTo
        If TypeOf o Is RegxAnio Then
            Dim rxa2 As RegxAnio = CType(o, RegxAnio)
            Return compareAnio(rxa2)
        Else
            ' An argument that is not a RegxAnio raises a plain Exception, not the
            ' InvalidCastException that Registro uses.
            Throw New Exception("Se esperaba un Objeto RxA.")
        End If
    End Function

    Public Function compareAnio(ByVal reg As RegxAnio) As Integer
        Return compareAnio(reg.GetAnio)
    End Function

    ''' <summary>
    ''' Example: a RegxAnio for 2001 compared with 1999 returns 1, and compared with 2001 returns 0.
    ''' </summary>
    Public Function compareAnio(ByVal anio As Integer) As Integer
        Dim anioTemp As Integer = Me.anio
        If anioTemp = anio Then
            Return 0
        ElseIf anioTemp > anio Then
            Return 1
        ElseIf anioTemp < anio Then
            Return -1
        End If
    End Function

End Class
