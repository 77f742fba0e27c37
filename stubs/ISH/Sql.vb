' Part of the host stand-in: parameterised SQL for the stand-in's own statements (@p0, @p1, ...).
Imports System.Data.Common
Imports ISH.XMLStructure

Friend Module Sql
    Friend Function Command(ds As ISHDataSource, text As String, values() As Object) As DbCommand
        Dim cmd As DbCommand = ds.Connection.CreateCommand()
        cmd.CommandText = text
        For i As Integer = 0 To values.Length - 1
            Dim parameter As DbParameter = cmd.CreateParameter()
            parameter.ParameterName = "@p" & i
            parameter.Value = If(values(i), DBNull.Value)
            cmd.Parameters.Add(parameter)
        Next
        Return cmd
    End Function

    Friend Function Query(ds As ISHDataSource, text As String, ParamArray values() As Object) As DataTable
        Dim dt As New DataTable
        Using cmd As DbCommand = Command(ds, text, values), reader As DbDataReader = cmd.ExecuteReader()
            For i As Integer = 0 To reader.FieldCount - 1
                dt.Columns.Add(reader.GetName(i), reader.GetFieldType(i))
            Next
            While reader.Read()
                Dim row(reader.FieldCount - 1) As Object
                reader.GetValues(row)
                dt.Rows.Add(row)
            End While
        End Using
        dt.AcceptChanges()
        Return dt
    End Function

    Friend Sub Execute(ds As ISHDataSource, text As String, ParamArray values() As Object)
        Using cmd As DbCommand = Command(ds, text, values)
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Module
