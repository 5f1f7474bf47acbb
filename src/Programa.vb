' The start: opens the database (made from Retiradas.sql the first time), creates the resizer and
' runs the withdrawals form.

Public Module Programa
    Public Sub Main()
        Application.EnableVisualStyles()
        Dim ruta = Path.Combine(Application.StartupPath, My.Settings.BaseDatos)
        Dim nueva = Not File.Exists(ruta)
        Dim cn As New OleDbConnection(My.Resources.resrecursos.Proveedor_Cadena & ruta)
        cn.Open()
        If nueva Then Call New ConexionBD(cn).Insert_BD_Local("", File.ReadAllText(Path.Combine(Application.StartupPath, "Retiradas.sql")))
        Dim r As New Redimensionar(cn, Application.StartupPath & "/", My.Settings.BaseDatos)
        Application.Run(frm_Retiradas.Instance(cn, Application.StartupPath & "/", My.Settings.BaseDatos, r, My.Settings.Idioma))
    End Sub
End Module
