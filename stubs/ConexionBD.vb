' Stand-in for the maker's Utilidades.ConexionBD: runs the SQL it is given for real, on the SQLite
' file that the OleDbConnection stand-in names, after DialectoSql has adapted it.

Namespace Utilidades
    Public Class ConexionBD
        Public _conexion As OleDbConnection

        Public Sub New(ByVal conexion As OleDbConnection)
            _conexion = conexion
        End Sub

        ''' <summary>Opens the database named by the RETIRADAS_BD variable, or Retiradas.db beside the program.</summary>
        Public Shared Function AbrirConexion() As ConexionBD
            Dim ruta = Environment.GetEnvironmentVariable("RETIRADAS_BD")
            If String.IsNullOrEmpty(ruta) Then ruta = IO.Path.Combine(Application.StartupPath, "Retiradas.db")
            Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ruta)
            cn.Open()
            Return New ConexionBD(cn)
        End Function

        Private Function Comando(ByVal sql As String) As SqliteCommand
            _conexion.Open()
            Return New SqliteCommand(DialectoSql.Traducir(sql), _conexion.Sqlite)
        End Function

        Public Function ConsultaBD_DataTableReader(ByVal sql As String) As DataTableReader
            Dim tabla As New DataTable
            Using lector = Comando(sql).ExecuteReader()
                tabla.Load(lector)
            End Using
            Return tabla.CreateDataReader()
        End Function

        Public Function Insert_BD_Local(ByVal tabla As String, ByVal sql As String) As Integer
            Return Comando(sql).ExecuteNonQuery()
        End Function
    End Class
End Namespace
