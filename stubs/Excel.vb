' Stand-in for Microsoft.Office.Interop.Excel: Excel is a host program and its interop needs COM,
' which Mono lacks. It opens nothing; it reports the workbook it was asked to show.
Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Public ReadOnly Workbooks As New Workbooks

        Public Property Visible As Boolean
    End Class

    Public Class Workbooks
        Public Sub Open(ByVal archivo As String)
            Console.WriteLine("Excel (sustituto): libro pedido " & archivo)
        End Sub
    End Class

End Namespace
