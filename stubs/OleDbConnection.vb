' Stand-in for System.Data.OleDb.OleDbConnection, which Mono does not implement. It lies in the
' global namespace so that the form's OleDbConnection resolves to it; it keeps the connection
' string and hands the database file named by "Data Source" to SQLite (Mono.Data.Sqlite).

Public Class OleDbConnection
    Private _cadena As String
    Friend Sqlite As SqliteConnection

    Public Sub New(ByVal cadena As String)
        _cadena = cadena
    End Sub

    Public ReadOnly Property ConnectionString As String
        Get
            Return _cadena
        End Get
    End Property

    ''' <summary>The value of Data Source (or Server) in the connection string.</summary>
    Public ReadOnly Property DataSource As String
        Get
            Return Parte("data source", Parte("server", ""))
        End Get
    End Property

    Public ReadOnly Property Database As String
        Get
            Return Parte("initial catalog", Parte("database", ""))
        End Get
    End Property

    Public ReadOnly Property State As ConnectionState
        Get
            Return If(Sqlite Is Nothing, ConnectionState.Closed, Sqlite.State)
        End Get
    End Property

    Private Function Parte(ByVal clave As String, ByVal porDefecto As String) As String
        For Each trozo In _cadena.Split(";"c)
            Dim i = trozo.IndexOf("="c)
            If i > 0 AndAlso trozo.Substring(0, i).Trim().ToLowerInvariant() = clave Then Return trozo.Substring(i + 1).Trim()
        Next
        Return porDefecto
    End Function

    Public Sub Open()
        If State = ConnectionState.Open Then Return
        Sqlite = New SqliteConnection("Data Source=" & DataSource)
        Sqlite.Open()
        Utilidades.DialectoSql.Registrar()
    End Sub

    Public Sub Close()
        If Sqlite IsNot Nothing Then Sqlite.Close()
        Sqlite = Nothing
    End Sub
End Class
