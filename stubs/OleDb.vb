' STAND-IN for the Access database engine (System.Data.OleDb), which Mono does not implement: it
' throws "OleDb is not implemented". Built into the program on a machine that is not Windows. It
' gives only what Module_Lingua and Form_Scelta_Lingua call, and hands the work to SQLite through
' Mono.Data.Sqlite: the file is the connection string's "Data Source" (the language database,
' Lingue.mdb, is an SQLite file built from stubs/Lingue.sql). As in OleDb, parameters bind by
' position, whether the SQL marks them with ? or with @names: each one takes the name of the
' marker at its place, so the SQL stays as it is given. A row that breaks a UNIQUE key fails as
' in Access, with SQLState 3022 (duplicate values in an index).

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable
        Friend ReadOnly Sqlite As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            Dim stringa As New DbConnectionStringBuilder()
            stringa.ConnectionString = connectionString
            Dim percorso As String = CStr(stringa("Data Source")).Replace("\"c, Path.DirectorySeparatorChar)
            ' Like Access, a missing file is an error: SQLite must not create an empty one.
            Dim cnn_sqlite As New SqliteConnectionStringBuilder()
            cnn_sqlite.DataSource = percorso
            cnn_sqlite.FailIfMissing = True
            Sqlite = New SqliteConnection(cnn_sqlite.ConnectionString)
        End Sub

        Public Sub Open()
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Sqlite.Dispose()
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    Public Class OleDbParameterCollection
        Inherits List(Of OleDbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter With {.ParameterName = parameterName, .Value = value}
            Add(p)
            Return p
        End Function
    End Class

    Public Class OleDbCommand
        Implements IDisposable
        Public Property Connection As OleDbConnection
        Public Property CommandText As String
        Public ReadOnly Property Parameters As New OleDbParameterCollection
        Private m_comando As SqliteCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal cnn As OleDbConnection)
            CommandText = cmdText
            Connection = cnn
        End Sub

        ''' <summary>
        ''' Markers in the order they appear, outside quotes, brackets and comments: Nothing for
        ''' a plain ?, the name with its prefix for @name, :name, $name and ?NNN.
        ''' </summary>
        Private Shared Function Marcatori(ByVal sql As String) As List(Of String)
            Dim lista As New List(Of String)
            ' Index of the token's last character, or the end of the text when it is not closed.
            Dim fino = Function(k As Integer, lunghezza As Integer) If(k < 0, sql.Length, k + lunghezza - 1)
            Dim i As Integer = 0
            Do While i < sql.Length
                Dim c As Char = sql(i)
                Dim seguente As Char = If(i + 1 < sql.Length, sql(i + 1), Nothing)
                Dim fine As Integer = i
                If c = "'"c OrElse c = """"c OrElse c = "`"c Then
                    fine = fino(sql.IndexOf(c, i + 1), 1)
                ElseIf c = "["c Then
                    fine = fino(sql.IndexOf("]"c, i + 1), 1)
                ElseIf c = "-"c AndAlso seguente = "-"c Then
                    fine = fino(sql.IndexOf(vbLf, i, StringComparison.Ordinal), 1)
                ElseIf c = "/"c AndAlso seguente = "*"c Then
                    fine = fino(sql.IndexOf("*/", i + 2, StringComparison.Ordinal), 2)
                ElseIf "?@:$".IndexOf(c) >= 0 Then
                    Dim j As Integer = i + 1
                    Do While j < sql.Length AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c)
                        j += 1
                    Loop
                    If j > i + 1 Then
                        lista.Add(sql.Substring(i, j - i))
                    ElseIf c = "?"c Then
                        lista.Add(Nothing)
                    End If
                    fine = j - 1
                End If
                i = fine + 1
            Loop
            Return lista
        End Function

        Private Function Comando_Sqlite() As SqliteCommand
            If m_comando IsNot Nothing Then m_comando.Dispose()
            m_comando = New SqliteCommand(CommandText, Connection.Sqlite)
            Dim nomi As List(Of String) = Marcatori(CommandText)
            For k As Integer = 0 To Parameters.Count - 1
                Dim nome As String = If(k < nomi.Count, nomi(k), Nothing)
                ' A name used twice is one SQLite parameter: it takes the first value.
                If nome IsNot Nothing AndAlso nomi.IndexOf(nome) < k Then Continue For
                m_comando.Parameters.Add(New SqliteParameter(nome, Parameters(k).Value))
            Next
            Return m_comando
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
            Return New OleDbDataReader(Comando_Sqlite().ExecuteReader(behavior))
        End Function

        Public Function ExecuteNonQuery() As Integer
            Try
                Return Comando_Sqlite().ExecuteNonQuery()
            Catch ex As SqliteException When ex.ErrorCode = SQLiteErrorCode.Constraint
                Throw New OleDbException(ex.Message, "3022")
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If m_comando IsNot Nothing Then m_comando.Dispose()
            m_comando = Nothing
        End Sub
    End Class

    Public Class OleDbError
        Public Property SQLState As String
    End Class

    Public NotInheritable Class OleDbException
        Inherits DbException
        Public ReadOnly Property Errors As New List(Of OleDbError)

        Friend Sub New(ByVal message As String, ByVal sqlState As String)
            MyBase.New(message)
            Errors.Add(New OleDbError With {.SQLState = sqlState})
        End Sub
    End Class

    Public Class OleDbDataReader
        Implements IDisposable
        Private ReadOnly m_reader As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            m_reader = reader
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return m_reader(name)
            End Get
        End Property

        Public Function Read() As Boolean
            Return m_reader.Read()
        End Function

        Public Function GetSchemaTable() As DataTable
            Return m_reader.GetSchemaTable()
        End Function

        Public Sub Close()
            m_reader.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            m_reader.Dispose()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly m_adapter As SqliteDataAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            m_adapter = New SqliteDataAdapter(selectCommandText, selectConnection.Sqlite)
        End Sub

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return m_adapter.Fill(dataSet, srcTable)
        End Function

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return m_adapter.Fill(dataTable)
        End Function
    End Class

End Namespace
