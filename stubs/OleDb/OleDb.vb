' Stand-in for the Jet 4.0 OLE DB provider, which Mono lacks: under Mono System.Data.OleDb is not
' implemented. It reads a sheet of an Excel 97-2003 workbook the way frmLHScreen.ReadFromExcel asks
' Jet to, handing the file format on to the ExcelDataReader package.
Namespace Global.System.Data.OleDb

    ''' <summary>A connection that names a workbook by the Data Source of its connection string.</summary>
    Public Class OleDbConnection
        Friend ReadOnly DataSource As String

        Public Sub New(ByVal connectionString As String)
            Dim builder As New DbConnectionStringBuilder
            builder.ConnectionString = connectionString
            DataSource = CStr(builder("Data Source"))
        End Sub

        ''' <summary>Fill opens and closes the workbook itself, so nothing is held open here.</summary>
        Public Sub Close()
        End Sub
    End Class

    ''' <summary>Fills a DataSet from the sheet named in a select text such as "select * from [Sheet1$]".</summary>
    Public Class OleDbDataAdapter
        Inherits DataAdapter

        Private ReadOnly selectText As String
        Private ReadOnly connection As OleDbConnection

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            selectText = selectCommandText
            connection = selectConnection
        End Sub

        ''' <summary>
        ''' Adds the sheet's rows to the table that TableMappings gives for Table, taking the first
        ''' sheet row as the column names, as Jet does by default; an empty cell becomes DBNull.
        ''' Returns the number of rows added. A missing or unreadable file, or a workbook without
        ''' the sheet, throws.
        ''' </summary>
        Public Overrides Function Fill(ByVal dataSet As DataSet) As Integer
            Dim sheetName As String = Regex.Match(selectText, "\[(.+)\$\]").Groups(1).Value
            Dim sheet As New DataTable
            Using stream As FileStream = File.OpenRead(connection.DataSource), reader As IExcelDataReader = ExcelReaderFactory.CreateReader(stream)
                Do Until reader.Name = sheetName
                    If Not reader.NextResult() Then Throw New InvalidOperationException("The workbook has no sheet named '" & sheetName & "'.")
                Loop
                If reader.Read() Then
                    For i As Integer = 0 To reader.FieldCount - 1
                        sheet.Columns.Add(Convert.ToString(reader.GetValue(i)), GetType(Object))
                    Next
                End If
                While reader.Read()
                    Dim values(sheet.Columns.Count - 1) As Object
                    For i As Integer = 0 To values.Length - 1
                        values(i) = If(reader.GetValue(i), DBNull.Value)
                    Next
                    sheet.Rows.Add(values)
                End While
            End Using
            Return Fill(dataSet, "Table", sheet.CreateDataReader(), 0, 0)
        End Function
    End Class

End Namespace
