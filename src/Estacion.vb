''' <summary>
''' Holds one station: its name, its location, daily rainfall grouped by year, and a second per-year
''' collection of multi-day totals built by reg2Eventos. Daily values enter through
''' AgregarLluviaAEstacion or SetRegistro, which create a year's container the first time that year
''' is used. reg2Eventos must run before getEvento can return anything but 0. Lookups lean on
''' ListaRegxAnio throwing NullReferenceException for an absent year, and SetRegistro and getEvento
''' catch that exception.
''' </summary>
Public Class Estacion
    Private listaRxA As ListaRegxAnio
    Private strNombre As String = ""
    Private ubicacion As Ubicacion
    Private blnInfoDiaria As Boolean = True
    ''' <summary>
    ''' Accumulated totals per year, each keyed by the date of the daily record it starts from;
    ''' reg2Eventos replaces this whole collection on every call.
    ''' </summary>
    Private listaExA As New ListaRegxAnio

    Sub New()
        ubicacion = New Ubicacion(0, 0)
        listaRxA = New ListaRegxAnio
        strNombre = ""
    End Sub

    Sub New(ByVal strNombre As String, ByVal ubXY As Ubicacion)
        Me.strNombre = strNombre
        ubicacion = ubXY
        listaRxA = New ListaRegxAnio
    End Sub

    Public Sub SetName(ByVal strName As String)
        strNombre = strName
    End Sub

    Public Function GetName() As String
        Return strNombre
    End Function

    Public Sub SetUbicacion(ByVal ubicacion As Ubicacion)
        Me.ubicacion = ubicacion
    End Sub

    Public Function GetUbicacion() As Ubicacion
        Return ubicacion
    End Function

    ''' <summary>
    ''' A year missing from listaRxA makes FindItem throw NullReferenceException, so the handler
    ''' adds that year and looks it up again; the first record of a year therefore creates its
    ''' container.
    ''' </summary>
    Public Sub SetRegistro(ByVal anio As Integer, ByVal reg As Registro)
        Dim rxa As RegxAnio
        Try
            rxa = listaRxA.FindItem(anio)
        Catch ex As System.NullReferenceException
            AgregarAnioRegistros(anio)
            rxa = listaRxA.FindItem(anio)
        End Try
        rxa.Adiciona(reg)
    End Sub

    Public Sub AgregarAnioRegistros(ByVal anio As Integer)
        listaRxA.Nuevo(anio)
    End Sub

    Public Sub AgregarLluviaAEstacion(ByVal anio As Integer, ByVal fecha As DateTime, ByVal precip As Double)
        Dim reg As New Registro(fecha, precip)
        ' Records dated DateTime.MinValue are dropped without any error.
        If reg.GetFecha <> DateTime.MinValue Then
            SetRegistro(anio, reg)
        End If
    End Sub


    Public Function GetRegistro(ByVal fecha As Date) As Registro
        Return listaRxA.GetRegistro(fecha)
    End Function

    Public Function GetRegistro(ByVal anio As Integer, ByVal fecha As Date) As Registro
        Return listaRxA.GetRegistro(anio, fecha)
    End Function

    Public Function GetListaRegxAnio() As ListaRegxAnio
        Return listaRxA
    End Function

    Public Function GetListaRegistros(ByVal anio As Integer) As ListaRegistros
        Return listaRxA.GetListaRegistros(anio)
    End Function

    Public Function CompareNombre(ByVal strNombre As String) As Boolean
        Return (Me.strNombre.ToLower.Equals(strNombre.ToLower))
    End Function

    Public Sub AgregarAnioEventos(ByVal anio As Integer)
        listaExA.Nuevo(anio)
    End Sub

    Public Sub setEvento(ByVal anio As Integer, ByVal reg As Registro)
        listaExA.GetListaRegistros(anio).Adiciona(reg)
    End Sub

    Public Function getEvento(ByVal dat As Date) As Double
        Dim mapeventos As Double
        Try
            mapeventos = listaExA.GetRegistro(dat).GetPrecipitacion()
        Catch ex As System.NullReferenceException
            mapeventos = 0
        End Try
        Return mapeventos
    End Function

    ''' <summary>
    ''' Example with duracion 3 and a record on 31 Dec 2000: the 31 Dec value comes from the 2000
    ''' list, 1 and 2 Jan 2001 come from the whole-station lookup, and any day whose year is absent
    ''' adds 0. The sum is stored under 31 Dec 2000.
    ''' </summary>
    Public Sub reg2Eventos(ByVal duracion As Integer)
        listaExA = New ListaRegxAnio
        For i As Integer = 0 To listaRxA.GetCount - 1
            'generar un listaregxanio a partir de listarxa
            Dim rxa As RegxAnio = listaRxA.GetItem(i)
            ' The year must exist in listaExA before setEvento runs, because setEvento has no
            ' fallback for a missing year.
            AgregarAnioEventos(rxa.GetAnio)

            For j As Integer = 0 To rxa.GetRegCount - 1
                Dim reg As Registro = rxa.GetRegistro(j)
                Dim Acum As Double = 0
                Dim temp As Double = 0
                For k As Integer = 0 To duracion - 1
                    Dim dia As Date
                    dia = reg.GetFecha.AddDays(k)
                    Try
                        If dia.Year = rxa.GetAnio Then
                            temp = rxa.GetRegistro(dia).GetPrecipitacion
                        Else
                            temp = listaRxA.GetRegistro(dia).GetPrecipitacion
                        End If

                    Catch ex As System.NullReferenceException
                        temp = 0
                    End Try

                    Acum += temp
                Next
                setEvento(rxa.GetAnio, New Registro(reg.GetFecha, Acum))
            Next
        Next
    End Sub


End Class
