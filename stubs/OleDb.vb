' Stand-in for System.Data.OleDb (the .NET Framework's OLE DB provider, used by the program with
' Microsoft Jet 4.0 on an Access file). This is a stand-in: Mono has no working OleDb and there is
' no Jet here, so the work goes to SQLite through Mono.Data.Sqlite, and the .mdb files the program
' ships and opens are SQLite databases. Only the members the program calls are here.
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Public Class OleDbConnection
        Private db As SqliteConnection

        Public Property ConnectionString As String

        Friend ReadOnly Property Sqlite As SqliteConnection
            Get
                If db Is Nothing Then Throw New InvalidOperationException("The connection is not open.")
                Return db
            End Get
        End Property

        ''' <summary>
        ''' Opens the file named by "Data Source=". Native SQLite sees no MONO_IOMAP, so "\" becomes
        ''' "/". A missing file fails, as with Jet. Pooling is off so that Close lets go of the file.
        ''' </summary>
        Public Sub Open()
            Dim path As String = ""
            For Each part As String In ConnectionString.Split(";"c)
                Dim eq As Integer = part.IndexOf("="c)
                If eq > 0 AndAlso String.Equals(part.Substring(0, eq).Trim(), "Data Source", StringComparison.OrdinalIgnoreCase) Then
                    path = part.Substring(eq + 1).Trim()
                End If
            Next
            path = path.Replace("\", "/")
            While path.Contains("//")
                path = path.Replace("//", "/")
            End While
            Dim c As New SqliteConnection("Data Source=" & path & ";FailIfMissing=True;Pooling=False")
            c.Open()
            db = c
        End Sub

        Public Sub Close()
            If db IsNot Nothing Then
                db.Dispose()
                db = Nothing
            End If
        End Sub

        Public Sub Dispose()
            Close()
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property Value As Object
    End Class

    ''' <summary>
    ''' Names are kept by OLE DB but never used to bind: each "?" takes the next parameter in order.
    ''' </summary>
    Public Class OleDbParameterCollection
        Friend ReadOnly List As New List(Of OleDbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter With {.Value = value}
            List.Add(p)
            Return p
        End Function

        Public Sub Clear()
            List.Clear()
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As OleDbParameter
            Get
                Return List(index)
            End Get
        End Property
    End Class

    Public Class OleDbCommand
        Public Property Connection As OleDbConnection
        Public Property CommandText As String
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        ''' <summary>
        ''' The SQL goes to SQLite as written. SQLite binds unnamed parameters to its "?" marks in
        ''' order, which is OLE DB's rule, so the parameters are handed over without their names.
        ''' </summary>
        Private Function MakeCommand() As SqliteCommand
            Dim c As SqliteCommand = Connection.Sqlite.CreateCommand()
            c.CommandText = CommandText
            For Each p As OleDbParameter In Parameters.List
                Dim sp As New SqliteParameter()
                sp.Value = p.Value
                c.Parameters.Add(sp)
            Next
            Return c
        End Function

        ''' <summary>
        ''' All rows are read at once, so no SQLite statement stays open: a second reader, or a write
        ''' while a reader is open, works on the same connection.
        ''' </summary>
        Public Function ExecuteReader() As OleDbDataReader
            Using c As SqliteCommand = MakeCommand(), r As SqliteDataReader = c.ExecuteReader()
                Return New OleDbDataReader(r)
            End Using
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using c As SqliteCommand = MakeCommand()
                Return c.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Using c As SqliteCommand = MakeCommand()
                Return c.ExecuteScalar()
            End Using
        End Function

        ''' <summary>
        ''' Nothing is held between calls, so there is nothing to release.
        ''' </summary>
        Public Sub Dispose()
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly rows As New List(Of Object())
        Private row As Integer = -1

        Friend Sub New(ByVal r As SqliteDataReader)
            While r.Read()
                Dim values(r.FieldCount - 1) As Object
                r.GetValues(values)
                rows.Add(values)
            End While
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return rows.Count > 0
            End Get
        End Property

        Public Function Read() As Boolean
            row += 1
            Return row < rows.Count
        End Function

        Public Sub Close()
            rows.Clear()
        End Sub

        ''' <summary>
        ''' NULL comes back as DBNull.Value.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return rows(row)(ordinal)
            End Get
        End Property

        Public Function GetValue(ByVal ordinal As Integer) As Object
            Return rows(row)(ordinal)
        End Function

        Public Function GetString(ByVal ordinal As Integer) As String
            Return CStr(rows(row)(ordinal))
        End Function

        Public Function GetInt16(ByVal ordinal As Integer) As Short
            Return CShort(rows(row)(ordinal))
        End Function

        Public Function GetInt32(ByVal ordinal As Integer) As Integer
            Return CInt(rows(row)(ordinal))
        End Function
    End Class

End Namespace
