''' <summary>
''' Orders Registro objects by date through CompareFecha, ascending by default. Passing False swaps
''' the operands so the newest date comes first, which is what ListaRegistros.CollSort uses when AZ
''' is False.
''' </summary>
Public Class byFecha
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
            Return r1.CompareFecha(r2)
        Else
            Return r2.CompareFecha(r1)
        End If

    End Function

End Class
