' Stand-in for the host: replaces the host's data source (ISH.XMLStructure.ISHDataSource) and its
' SQL Server with one SQLite file opened through Mono.Data.Sqlite.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace ISH.XMLStructure

    ''' <summary>SQL Server's getdate() for the statements the plug-in sends unchanged.</summary>
    <SqliteFunction(Name:="getdate", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Public Class GetDateFunction
        Inherits SqliteFunction
        Public Overrides Function Invoke(args() As Object) As Object
            Return Now.ToString("yyyy-MM-dd HH:mm:ss")
        End Function
    End Class

    Public Class ISHDataSource
        Private ReadOnly m_connection As SqliteConnection

        ''' <summary>Opens the file, foreign keys enforced as by SQL Server; a new file gets the tables of each schema file given.</summary>
        Public Sub New(file As String, ParamArray schemaFiles() As String)
            SqliteFunction.RegisterFunction(GetType(GetDateFunction))
            Dim isNew As Boolean = Not IO.File.Exists(file)
            m_connection = New SqliteConnection("Data Source=" & file)
            m_connection.Open()
            ExcecuteNonQuery("PRAGMA foreign_keys = ON")
            If isNew Then
                For Each schema As String In schemaFiles
                    ExcecuteNonQuery(IO.File.ReadAllText(schema))
                Next
            End If
        End Sub

        Public ReadOnly Property Connection As DbConnection
            Get
                Return m_connection
            End Get
        End Property

        Public Function RunQuery(sql As String) As DataTable
            Dim dt As New DataTable
            Using adapter As New SqliteDataAdapter(sql, m_connection)
                adapter.Fill(dt)
            End Using
            Return dt
        End Function

        Public Function ExcecuteNonQuery(sql As String) As Integer
            Using cmd As New SqliteCommand(sql, m_connection)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function
    End Class
End Namespace
