' Reads every worksheet of an Excel 97-2003 workbook into a new DataSet through the Jet 4.0 OLE DB
' provider. The first row is taken as headers, and IMEX=1 makes mixed-type columns read as text.
' The schema's table list drives the loop, and each kept table gets its own DataTable. The
' connection is opened before the Try, so a failed Open throws without reaching Close.
Imports System.Data.OleDb

Public Class ExcelReader
    Dim ds As New DataSet
    Dim dt As DataTable
    Dim oleAdapter As OleDbDataAdapter
    Dim oleConn As OleDbConnection
    Public Sub New()
    End Sub
    Public Function CargaArchivo2003(ByVal sourcePath As String) As DataSet
        Dim classData As DataSet = New DataSet()
        Dim connectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + sourcePath + ";Extended Properties=""Excel 8.0;HDR=Yes;IMEX=1"""
        oleConn = New OleDbConnection(connectionString)
        oleConn.Open()
        Try
            dt = oleConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
            If Not dt Is Nothing Then
                Dim tablesColl As DataRowCollection = dt.Rows
                Dim i As Integer
                For i = 0 To tablesColl.Count - 1
                    ' Column 2 of an OLE DB tables-schema row is TABLE_NAME.
                    Dim table As String = tablesColl(i).ItemArray(2).ToString
                    'Si no es una tabla que guarda un filtro de excel entonces la importo:
                    If (Not table.Substring(table.Length - 1).Equals("_") And Not table.ToLower.Equals("filter")) Then
                        Dim oleCmd As New System.Data.OleDb.OleDbCommand("SELECT * FROM [" & table & "]", oleConn)
                        Dim oleAdp As New OleDbDataAdapter()
                        oleAdp.SelectCommand = oleCmd
                        ' The last character is dropped from the DataTable name, so sheet "Datos$"
                        ' is stored as table "Datos".
                        oleAdp.Fill(classData, table.Substring(0, table.Length - 1))
                    End If
                Next
            End If
        Finally
            oleConn.Close()
        End Try
        Return classData
    End Function
End Class
