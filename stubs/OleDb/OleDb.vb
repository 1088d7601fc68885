' Stand-in for the members of System.Data.OleDb that ExcelReader calls. Mono has no OLE DB and no
' Jet provider: this reads the .xls named by the connection string's Data Source through
' ExcelDataReader, and answers as Jet does. It is compiled into the program, so that it takes
' precedence over Mono's own types of the same names.
Imports System.Data.Common
Imports System.IO
Imports System.Text.RegularExpressions
Imports ExcelDataReader

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b522e7-5cf3-11ce-ade5-00aa0044773d")
    End Class

    Public Class OleDbConnection
        Private ReadOnly cadena As New DbConnectionStringBuilder()
        ' Filas de cada hoja, por nombre de hoja.
        Friend Hojas As Dictionary(Of String, List(Of Object()))

        Public Sub New(ByVal connectionString As String)
            cadena.ConnectionString = connectionString
        End Sub

        Public Sub Open()
            Hojas = New Dictionary(Of String, List(Of Object()))(StringComparer.OrdinalIgnoreCase)
            Using fs As New FileStream(CStr(cadena("Data Source")), FileMode.Open, FileAccess.Read)
                Using lector As IExcelDataReader = ExcelReaderFactory.CreateReader(fs)
                    Do
                        Dim filas As New List(Of Object())
                        While lector.Read()
                            Dim fila(lector.FieldCount - 1) As Object
                            lector.GetValues(fila)
                            filas.Add(fila)
                        End While
                        Hojas(lector.Name) = filas
                    Loop While lector.NextResult()
                End Using
            End Using
        End Sub

        Public Sub Close()
            Hojas = Nothing
        End Sub

        ''' <summary>
        ''' Una fila por hoja, con su nombre en TABLE_NAME como lo da Jet: Hoja$, o 'Hoja$' cuando
        ''' el nombre no es un identificador simple (2001 da '2001$').
        ''' </summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            Dim dt As New DataTable("Tables")
            For Each c As String In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE"}
                dt.Columns.Add(c)
            Next
            Dim nombres As New List(Of String)
            For Each hoja As String In Hojas.Keys
                If Regex.IsMatch(hoja, "^[A-Za-z_][A-Za-z0-9_]*$") Then
                    nombres.Add(hoja & "$")
                Else
                    nombres.Add("'" & hoja & "$'")
                End If
            Next
            nombres.Sort(StringComparer.OrdinalIgnoreCase)
            For Each n As String In nombres
                dt.Rows.Add(DBNull.Value, DBNull.Value, n, "TABLE")
            Next
            Return dt
        End Function
    End Class

    Public Class OleDbCommand
        Friend Sql As String
        Friend Conexion As OleDbConnection

        Public Sub New(ByVal sql As String, ByVal conexion As OleDbConnection)
            Me.Sql = sql
            Me.Conexion = conexion
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        ''' <summary>
        ''' Lee la hoja de "SELECT * FROM [Hoja$]" en la tabla nombre: la primera fila da los nombres
        ''' de columna (HDR=Yes; vacios como F1, F2...), las fechas quedan como Date.
        ''' </summary>
        Public Function Fill(ByVal ds As DataSet, ByVal nombre As String) As Integer
            Dim hoja As String = Regex.Match(SelectCommand.Sql, "\[(.*)\]").Groups(1).Value.Trim("'"c).TrimEnd("$"c)
            Dim filas As List(Of Object()) = SelectCommand.Conexion.Hojas(hoja)
            Dim dt As DataTable = ds.Tables.Add(nombre)
            If filas.Count = 0 Then Return 0
            For k As Integer = 0 To filas(0).Length - 1
                Dim titulo As String = Convert.ToString(filas(0)(k)).Trim()
                If titulo.Length = 0 Then titulo = "F" & (k + 1)
                dt.Columns.Add(titulo, GetType(Object))
            Next
            For r As Integer = 1 To filas.Count - 1
                dt.Rows.Add(filas(r).Select(Function(v) If(v, DBNull.Value)).ToArray())
            Next
            Return dt.Rows.Count
        End Function
    End Class

End Namespace
