''' <summary>
''' Writes and reads text blocks of area-precipitation curves. salvaTXT appends one block to the
''' file: a "=" line, then Duracion, TR and CV(TR) headers, then one "area precipitation" line per
''' valoresCurvaPA with three decimals and no digit grouping. Repeated saves pile up blocks. leePADF
''' reads the blocks back. After each "=" it reads three header lines, keeping absolute values.
''' Pairs split on space or tab are added until the next "=" line. An empty line or end of file
''' stops reading, because VB treats "" as equal to Nothing. A curve whose duration and TR are
''' already present is dropped, so the first one wins, and the collection is sorted before it is
''' returned.
''' </summary>
Public Class PADF

    Public Shared Sub salvaTXT(ByVal fullpath As String, ByVal duracion As Double, ByVal tr As Double, ByVal cv As Double, ByVal lista As ArrayList)
        Try
            Using sw As New System.IO.StreamWriter(fullpath, True)
                sw.WriteLine("==========================")
                sw.WriteLine("Duracion: " & CStr(duracion))
                sw.WriteLine("TR: " & CStr(tr))
                sw.WriteLine("CV(TR): " & CStr(cv))
                For i As Integer = 0 To lista.Count - 1
                    Dim valor As valoresCurvaPA = CType(lista(i), valoresCurvaPA)
                    sw.WriteLine(FormatNumber(valor.area, 3, TriState.True, TriState.False, TriState.False) & " " & FormatNumber(valor.precipitacion, 3, TriState.True, TriState.False, TriState.False))
                Next
                sw.Close()
            End Using
        Catch ex As System.IO.IOException
            Throw
        End Try
    End Sub

    Public Function leePADF(ByVal fileName As String) As CurvasPADF
        Dim seguir As Boolean = True
        Dim curvas As New CurvasPADF
        Try
            Dim curva As CurvaPADF
            Using sr As New System.IO.StreamReader(fileName)
                Dim linea As String = ""
                linea = sr.ReadLine()
                Do
                    curva = New CurvaPADF
                    Dim k As Integer = 0
                    If linea.StartsWith("=") Then
                        For k = 1 To 3
                            linea = sr.ReadLine()
                            If linea.StartsWith("Duracion: ") Then
                                curva.duracion = Math.Abs(Double.Parse(linea.Substring(10)))
                            End If
                            If linea.StartsWith("TR: ") Then
                                curva.valorTR = Math.Abs(Double.Parse(linea.Substring(4)))
                            End If
                            If linea.StartsWith("CV(TR): ") Then
                                curva.valorCV = Math.Abs(Double.Parse(linea.Substring(8)))
                            End If
                        Next
                    End If
                    linea = sr.ReadLine()
                    Do While Not linea.StartsWith("=")
                        If linea.Contains(" ") Then
                            Dim valores() As String = linea.Split(" "c)
                            curva.addValor(Double.Parse(valores(0)), Double.Parse(valores(1)), 0)
                        ElseIf linea.Contains(vbTab) Then
                            Dim valoresTab() As String = linea.Split(CChar(vbTab))
                            curva.addValor(Double.Parse(valoresTab(0)), Double.Parse(valoresTab(1)), 0)
                        End If
                        linea = sr.ReadLine()
                        If linea = Nothing Then
                            seguir = False
                            Exit Do
                        End If
                    Loop
                    If curvas.getCount() = 0 Then
                        curvas.add(curva)
                    ElseIf curvas.buscaDTR(curva.duracion, curva.valorTR) = -1 Then
                        curvas.add(curva)
                    End If
                Loop While seguir
            End Using
        Catch ex As Exception
            Throw
        End Try
        curvas.ordena()
        Return curvas
    End Function

End Class
